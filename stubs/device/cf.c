/*
 * Device stand-in, CoreFoundation part: stands in for the CoreFoundation.dll calls that go
 * with iTunesMobileDevice.dll (CFString, CFNumber, CFBoolean, CFData, CFArray, CFDictionary,
 * CFDate and property lists in XML and binary form), as the device code calls them.
 */
#include "wdev.h"
#include <stdlib.h>
#include <string.h>
#include <math.h>

static CFObj *newobj(int type) { CFObj *o = calloc(1, sizeof(CFObj)); o->type = type; o->refs = 1; return o; }
CFObj *cf_strn(const char *s, size_t n) { CFObj *o = newobj(T_STRING); o->str = malloc(n + 1); memcpy(o->str, s, n); o->str[n] = 0; return o; }
CFObj *cf_str(const char *s) { return cf_strn(s, strlen(s)); }
CFObj *cf_int(int64_t v) { CFObj *o = newobj(T_NUMBER); o->ival = v; o->dval = (double)v; return o; }
CFObj *cf_real(double v) { CFObj *o = newobj(T_NUMBER); o->dval = v; o->ival = (int64_t)v; o->isreal = 1; return o; }
static CFObj cf_true = { T_BOOLEAN, 1, 1, 0, 1 }, cf_false = { T_BOOLEAN, 1, 1, 0, 0 };
EXPORT CFObj *kCFBooleanTrue = &cf_true;
EXPORT CFObj *kCFBooleanFalse = &cf_false;
CFObj *cf_bool(int v) { return v ? &cf_true : &cf_false; }
CFObj *cf_data(const void *b, size_t n) { CFObj *o = newobj(T_DATA); o->bytes = malloc(n ? n : 1); if (n) memcpy(o->bytes, b, n); o->len = n; return o; }
CFObj *cf_array(void) { return newobj(T_ARRAY); }
CFObj *cf_dict(void) { return newobj(T_DICT); }

CFObj *cf_retain(CFObj *o) { if (o && !o->isconst) __sync_add_and_fetch(&o->refs, 1); return o; }
void cf_release(CFObj *o) {
    if (!o || o->isconst) return;
    if (__sync_sub_and_fetch(&o->refs, 1) > 0) return;
    for (CFIndex i = 0; i < o->len && (o->type == T_ARRAY || o->type == T_DICT); i++) {
        cf_release(o->items[i]);
        if (o->type == T_DICT) cf_release(o->keys[i]);
    }
    free(o->items); free(o->keys); free(o->str); free(o->bytes); free(o);
}
static void grow(CFObj *o) {
    if (o->len < o->cap) return;
    o->cap = o->cap ? o->cap * 2 : 8;
    o->items = realloc(o->items, o->cap * sizeof(CFObj *));
    if (o->type == T_DICT) o->keys = realloc(o->keys, o->cap * sizeof(CFObj *));
}
void cf_array_add(CFObj *a, CFObj *v) { grow(a); a->items[a->len++] = cf_retain(v); }
static CFIndex dict_find(CFObj *d, const char *key) {
    for (CFIndex i = 0; i < d->len; i++) if (d->keys[i]->type == T_STRING && strcmp(d->keys[i]->str, key) == 0) return i;
    return -1;
}
void cf_dict_set(CFObj *d, const char *key, CFObj *v) {
    CFIndex i = dict_find(d, key);
    if (i >= 0) { cf_retain(v); cf_release(d->items[i]); d->items[i] = v; return; }
    grow(d); d->keys[d->len] = cf_str(key); d->items[d->len++] = cf_retain(v);
}
void cf_dict_take(CFObj *d, const char *key, CFObj *v) { cf_dict_set(d, key, v); cf_release(v); }
CFObj *cf_dict_get(CFObj *d, const char *key) {
    if (!d || d->type != T_DICT || !key) return NULL;
    CFIndex i = dict_find(d, key); return i < 0 ? NULL : d->items[i];
}
void cf_dict_remove(CFObj *d, const char *key) {
    CFIndex i = dict_find(d, key); if (i < 0) return;
    cf_release(d->keys[i]); cf_release(d->items[i]);
    memmove(d->keys + i, d->keys + i + 1, (d->len - i - 1) * sizeof(CFObj *));
    memmove(d->items + i, d->items + i + 1, (d->len - i - 1) * sizeof(CFObj *));
    d->len--;
}
const char *cf_dict_str(CFObj *d, const char *key) { CFObj *v = cf_dict_get(d, key); return v && v->type == T_STRING ? v->str : NULL; }
CFObj *cf_copy(CFObj *o) {
    if (!o) return NULL;
    switch (o->type) {
    case T_STRING: return cf_str(o->str);
    case T_DATA: return cf_data(o->bytes, o->len);
    case T_NUMBER: { CFObj *n = o->isreal ? cf_real(o->dval) : cf_int(o->ival); return n; }
    case T_DATE: { CFObj *n = newobj(T_DATE); n->dval = o->dval; return n; }
    case T_ARRAY: { CFObj *a = cf_array(); for (CFIndex i = 0; i < o->len; i++) { CFObj *c = cf_copy(o->items[i]); cf_array_add(a, c); cf_release(c); } return a; }
    case T_DICT: { CFObj *d = cf_dict(); for (CFIndex i = 0; i < o->len; i++) cf_dict_take(d, o->keys[i]->str, cf_copy(o->items[i])); return d; }
    default: return o;
    }
}

/* ---- the exported CoreFoundation calls ---- */
EXPORT CFTypeRef CFRetain(CFTypeRef o) { return cf_retain(o); }
EXPORT void CFRelease(CFTypeRef o) { cf_release(o); }
EXPORT CFIndex CFGetRetainCount(CFTypeRef o) { return o ? o->refs : 0; }
EXPORT CFTypeID CFGetTypeID(CFTypeRef o) { return o ? (CFTypeID)o->type : 0; }
EXPORT CFTypeID CFStringGetTypeID(void) { return T_STRING; }
EXPORT CFTypeID CFNumberGetTypeID(void) { return T_NUMBER; }
EXPORT CFTypeID CFBooleanGetTypeID(void) { return T_BOOLEAN; }
EXPORT CFTypeID CFDataGetTypeID(void) { return T_DATA; }
EXPORT CFTypeID CFArrayGetTypeID(void) { return T_ARRAY; }
EXPORT CFTypeID CFDictionaryGetTypeID(void) { return T_DICT; }
EXPORT CFTypeID CFDateGetTypeID(void) { return T_DATE; }

/* UTF-16 <-> UTF-8 */
static size_t utf16_to_utf8(const uint16_t *s, CFIndex n, char *out) {
    size_t k = 0;
    for (CFIndex i = 0; i < n; i++) {
        uint32_t c = s[i];
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < n && s[i + 1] >= 0xDC00 && s[i + 1] < 0xE000) { c = 0x10000 + ((c - 0xD800) << 10) + (s[i + 1] - 0xDC00); i++; }
        if (c < 0x80) { if (out) out[k] = c; k++; }
        else if (c < 0x800) { if (out) { out[k] = 0xC0 | (c >> 6); out[k + 1] = 0x80 | (c & 63); } k += 2; }
        else if (c < 0x10000) { if (out) { out[k] = 0xE0 | (c >> 12); out[k + 1] = 0x80 | ((c >> 6) & 63); out[k + 2] = 0x80 | (c & 63); } k += 3; }
        else { if (out) { out[k] = 0xF0 | (c >> 18); out[k + 1] = 0x80 | ((c >> 12) & 63); out[k + 2] = 0x80 | ((c >> 6) & 63); out[k + 3] = 0x80 | (c & 63); } k += 4; }
    }
    return k;
}
static CFIndex utf8_to_utf16(const char *s, uint16_t *out) {
    CFIndex k = 0; const unsigned char *p = (const unsigned char *)s;
    while (*p) {
        uint32_t c = *p++;
        if (c >= 0xF0 && p[0] && p[1] && p[2]) { c = ((c & 7) << 18) | ((p[0] & 63) << 12) | ((p[1] & 63) << 6) | (p[2] & 63); p += 3; }
        else if (c >= 0xE0 && p[0] && p[1]) { c = ((c & 15) << 12) | ((p[0] & 63) << 6) | (p[1] & 63); p += 2; }
        else if (c >= 0xC0 && p[0]) { c = ((c & 31) << 6) | (p[0] & 63); p += 1; }
        if (c >= 0x10000) { if (out) { out[k] = 0xD800 + ((c - 0x10000) >> 10); out[k + 1] = 0xDC00 + ((c - 0x10000) & 0x3FF); } k += 2; }
        else { if (out) out[k] = c; k++; }
    }
    return k;
}
EXPORT CFTypeRef CFStringCreateWithCharacters(void *alloc, const uint16_t *chars, CFIndex n) {
    size_t m = utf16_to_utf8(chars, n, NULL); CFObj *o = newobj(T_STRING); o->str = malloc(m + 1);
    utf16_to_utf8(chars, n, o->str); o->str[m] = 0; return o;
}
EXPORT CFTypeRef CFStringCreateWithCString(void *alloc, const char *s, uint32_t enc) { return s ? cf_str(s) : NULL; }
EXPORT CFTypeRef __CFStringMakeConstantString(const char *s) { CFObj *o = cf_str(s ? s : ""); o->isconst = 1; return o; }
EXPORT CFIndex CFStringGetLength(CFTypeRef s) { return s && s->type == T_STRING ? utf8_to_utf16(s->str, NULL) : 0; }
EXPORT void CFStringGetCharacters(CFTypeRef s, CFRange r, uint16_t *buf) {
    CFIndex n = utf8_to_utf16(s->str, NULL); uint16_t *all = malloc((n + 1) * 2); utf8_to_utf16(s->str, all);
    if (r.location + r.length <= n) memcpy(buf, all + r.location, r.length * 2);
    free(all);
}
EXPORT int CFStringGetCString(CFTypeRef s, char *buf, CFIndex size, uint32_t enc) {
    if (!s || s->type != T_STRING || (CFIndex)strlen(s->str) + 1 > size) return 0;
    strcpy(buf, s->str); return 1;
}
/* CFNumberType: 1 SInt8, 2 SInt16, 3 SInt32, 4 SInt64, 5 Float32, 6 Float64, 7 char, 8 short, 9 int, 10 long, 11 long long, 12 float, 13 double, 14 CFIndex */
static int num_is_real(int t) { return t == 5 || t == 6 || t == 12 || t == 13; }
static int num_size(int t) { switch (t) { case 1: case 7: return 1; case 2: case 8: return 2; case 3: case 5: case 9: case 12: return 4; default: return 8; } }
EXPORT CFTypeRef CFNumberCreate(void *alloc, int type, const void *p) {
    if (num_is_real(type)) return cf_real(num_size(type) == 4 ? *(const float *)p : *(const double *)p);
    switch (num_size(type)) { case 1: return cf_int(*(const int8_t *)p); case 2: return cf_int(*(const int16_t *)p); case 4: return cf_int(*(const int32_t *)p); default: return cf_int(*(const int64_t *)p); }
}
EXPORT int CFNumberGetType(CFTypeRef n) { return n->isreal ? 6 : 4; }
EXPORT int CFNumberIsFloatType(CFTypeRef n) { return n->isreal; }
EXPORT int CFNumberGetValue(CFTypeRef n, int type, void *p) {
    if (num_is_real(type)) { if (num_size(type) == 4) *(float *)p = (float)n->dval; else *(double *)p = n->dval; return 1; }
    int64_t v = n->isreal ? (int64_t)n->dval : n->ival;
    switch (num_size(type)) { case 1: *(int8_t *)p = v; break; case 2: *(int16_t *)p = v; break; case 4: *(int32_t *)p = v; break; default: *(int64_t *)p = v; }
    return 1;
}
EXPORT int CFBooleanGetValue(CFTypeRef b) { return b && b->ival; }
EXPORT CFTypeRef CFDataCreate(void *alloc, const unsigned char *b, CFIndex n) { return cf_data(b, n); }
EXPORT CFIndex CFDataGetLength(CFTypeRef d) { return d->len; }
EXPORT const unsigned char *CFDataGetBytePtr(CFTypeRef d) { return d->bytes; }
EXPORT CFTypeRef CFDateCreate(void *alloc, double t) { CFObj *o = newobj(T_DATE); o->dval = t; return o; }
EXPORT double CFDateGetAbsoluteTime(CFTypeRef d) { return d->dval; }
EXPORT CFTypeRef CFArrayCreateMutable(void *alloc, CFIndex cap, const void *cb) { return cf_array(); }
EXPORT void CFArrayAppendValue(CFTypeRef a, CFTypeRef v) { cf_array_add(a, v); }
EXPORT CFIndex CFArrayGetCount(CFTypeRef a) { return a->len; }
EXPORT CFTypeRef CFArrayGetValueAtIndex(CFTypeRef a, CFIndex i) { return i >= 0 && i < a->len ? a->items[i] : NULL; }
EXPORT CFTypeRef CFDictionaryCreateMutable(void *alloc, CFIndex cap, const void *kcb, const void *vcb) { return cf_dict(); }
EXPORT void CFDictionarySetValue(CFTypeRef d, CFTypeRef k, CFTypeRef v) { if (k && k->type == T_STRING) cf_dict_set(d, k->str, v); }
EXPORT CFTypeRef CFDictionaryGetValue(CFTypeRef d, CFTypeRef k) { return k && k->type == T_STRING ? cf_dict_get(d, k->str) : NULL; }
EXPORT CFIndex CFDictionaryGetCount(CFTypeRef d) { return d->len; }
EXPORT void CFDictionaryGetKeysAndValues(CFTypeRef d, CFTypeRef *keys, CFTypeRef *vals) {
    for (CFIndex i = 0; i < d->len; i++) { if (keys) keys[i] = d->keys[i]; if (vals) vals[i] = d->items[i]; }
}
EXPORT CFTypeRef CFPropertyListCreateFromXMLData(void *alloc, CFTypeRef data, int options, CFTypeRef *err) {
    CFObj *o = data && data->type == T_DATA ? plist_parse(data->bytes, data->len) : NULL;
    if (!o && err) *err = cf_str("property list could not be parsed");
    return o;
}
EXPORT CFTypeRef CFPropertyListCreateWithData(void *alloc, CFTypeRef data, int options, int *format, CFTypeRef *err) {
    if (format) *format = data && data->len > 8 && memcmp(data->bytes, "bplist00", 8) == 0 ? 200 : 100;
    return CFPropertyListCreateFromXMLData(alloc, data, options, err);
}
EXPORT CFTypeRef CFPropertyListCreateXMLData(void *alloc, CFTypeRef plist) {
    size_t n; char *x = plist_xml(plist, &n); CFObj *d = cf_data(x, n); free(x); return d;
}
EXPORT CFTypeRef CFPropertyListCreateData(void *alloc, CFTypeRef plist, int format, int options, CFTypeRef *err) {
    return CFPropertyListCreateXMLData(alloc, plist);
}
static int main_loop_tag;
EXPORT void *CFRunLoopGetMain(void) { return &main_loop_tag; }
EXPORT void *CFRunLoopGetCurrent(void) { return &main_loop_tag; }

/* ---- files ---- */
unsigned char *read_file(const char *path, size_t *n) {
    FILE *f = fopen(path, "rb"); if (!f) return NULL;
    fseek(f, 0, SEEK_END); long sz = ftell(f); fseek(f, 0, SEEK_SET);
    unsigned char *b = malloc(sz + 1); *n = fread(b, 1, sz, f); b[*n] = 0; fclose(f); return b;
}
CFObj *plist_read_file(const char *path) {
    size_t n; unsigned char *b = read_file(path, &n); if (!b) return NULL;
    CFObj *o = plist_parse(b, n); free(b); return o;
}
int plist_write_file(CFObj *o, const char *path) {
    size_t n; char *x = plist_xml(o, &n); char tmp[4200]; snprintf(tmp, sizeof tmp, "%s.tmp", path);
    FILE *f = fopen(tmp, "wb"); if (!f) { free(x); return -1; }
    fwrite(x, 1, n, f); fclose(f); free(x); return rename(tmp, path);
}

/* ---- XML property lists ---- */
typedef struct { char *b; size_t n, cap; } Buf;
static void put(Buf *b, const char *s, size_t n) {
    if (b->n + n + 1 > b->cap) { b->cap = (b->n + n + 1) * 2; b->b = realloc(b->b, b->cap); }
    memcpy(b->b + b->n, s, n); b->n += n; b->b[b->n] = 0;
}
static void puts_(Buf *b, const char *s) { put(b, s, strlen(s)); }
static void indent(Buf *b, int d) { for (int i = 0; i < d; i++) put(b, "\t", 1); }
static void escaped(Buf *b, const char *s) {
    for (; *s; s++) {
        if (*s == '&') puts_(b, "&amp;"); else if (*s == '<') puts_(b, "&lt;"); else if (*s == '>') puts_(b, "&gt;"); else put(b, s, 1);
    }
}
static const char b64[] = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/";
static void write_obj(Buf *b, CFObj *o, int d) {
    char tmp[64];
    indent(b, d);
    switch (o->type) {
    case T_STRING: puts_(b, "<string>"); escaped(b, o->str); puts_(b, "</string>\n"); break;
    case T_NUMBER:
        if (o->isreal) { snprintf(tmp, sizeof tmp, "<real>%.17g</real>\n", o->dval); }
        else snprintf(tmp, sizeof tmp, "<integer>%lld</integer>\n", (long long)o->ival);
        puts_(b, tmp); break;
    case T_BOOLEAN: puts_(b, o->ival ? "<true/>\n" : "<false/>\n"); break;
    case T_DATE: {
        time_t t = (time_t)(o->dval + 978307200.0); struct tm tm; gmtime_r(&t, &tm);
        strftime(tmp, sizeof tmp, "<date>%Y-%m-%dT%H:%M:%SZ</date>\n", &tm); puts_(b, tmp); break; }
    case T_DATA: {
        puts_(b, "<data>");
        for (CFIndex i = 0; i < o->len; i += 3) {
            uint32_t v = o->bytes[i] << 16 | (i + 1 < o->len ? o->bytes[i + 1] << 8 : 0) | (i + 2 < o->len ? o->bytes[i + 2] : 0);
            char q[4] = { b64[v >> 18], b64[(v >> 12) & 63], i + 1 < o->len ? b64[(v >> 6) & 63] : '=', i + 2 < o->len ? b64[v & 63] : '=' };
            put(b, q, 4);
        }
        puts_(b, "</data>\n"); break; }
    case T_ARRAY:
        puts_(b, "<array>\n");
        for (CFIndex i = 0; i < o->len; i++) write_obj(b, o->items[i], d + 1);
        indent(b, d); puts_(b, "</array>\n"); break;
    case T_DICT:
        puts_(b, "<dict>\n");
        for (CFIndex i = 0; i < o->len; i++) {
            indent(b, d + 1); puts_(b, "<key>"); escaped(b, o->keys[i]->str); puts_(b, "</key>\n");
            write_obj(b, o->items[i], d + 1);
        }
        indent(b, d); puts_(b, "</dict>\n"); break;
    }
}
char *plist_xml(CFObj *o, size_t *outlen) {
    Buf b = { 0 };
    puts_(&b, "<?xml version=\"1.0\" encoding=\"UTF-8\"?>\n<!DOCTYPE plist PUBLIC \"-//Apple//DTD PLIST 1.0//EN\" \"http://www.apple.com/DTDs/PropertyList-1.0.dtd\">\n<plist version=\"1.0\">\n");
    if (o) write_obj(&b, o, 0);
    puts_(&b, "</plist>\n");
    *outlen = b.n; return b.b;
}

typedef struct { const char *p, *end; } X;
static void skip_ws(X *x) {
    for (;;) {
        while (x->p < x->end && (*x->p == ' ' || *x->p == '\t' || *x->p == '\r' || *x->p == '\n')) x->p++;
        if (x->end - x->p >= 4 && !strncmp(x->p, "<!--", 4)) { const char *e = strstr(x->p, "-->"); x->p = e ? e + 3 : x->end; continue; }
        if (x->end - x->p >= 2 && (!strncmp(x->p, "<?", 2) || !strncmp(x->p, "<!", 2))) { while (x->p < x->end && *x->p != '>') x->p++; x->p++; continue; }
        break;
    }
}
/* reads "<name>" or "<name/>" or "</name>"; returns 1 open, 2 self-closing, 3 closing */
static int read_tag(X *x, char *name, size_t cap) {
    skip_ws(x);
    if (x->p >= x->end || *x->p != '<') return 0;
    x->p++; int closing = 0; if (*x->p == '/') { closing = 1; x->p++; }
    size_t k = 0; while (x->p < x->end && *x->p != '>' && *x->p != ' ' && *x->p != '/') { if (k + 1 < cap) name[k++] = *x->p; x->p++; }
    name[k] = 0; int selfc = 0;
    while (x->p < x->end && *x->p != '>') { if (*x->p == '/') selfc = 1; x->p++; }
    x->p++;
    return closing ? 3 : selfc ? 2 : 1;
}
static char *read_text(X *x, const char *tag) {
    char close[32]; snprintf(close, sizeof close, "</%s>", tag);
    const char *e = x->p; size_t cl = strlen(close);
    while (e + cl <= x->end && strncmp(e, close, cl)) e++;
    char *out = malloc(e - x->p + 1); size_t k = 0;
    for (const char *s = x->p; s < e; s++) {
        if (*s == '&') {
            if (!strncmp(s, "&amp;", 5)) { out[k++] = '&'; s += 4; }
            else if (!strncmp(s, "&lt;", 4)) { out[k++] = '<'; s += 3; }
            else if (!strncmp(s, "&gt;", 4)) { out[k++] = '>'; s += 3; }
            else if (!strncmp(s, "&quot;", 6)) { out[k++] = '"'; s += 5; }
            else if (!strncmp(s, "&apos;", 6)) { out[k++] = '\''; s += 5; }
            else if (s[1] == '#') { long c = s[2] == 'x' ? strtol(s + 3, NULL, 16) : strtol(s + 2, NULL, 10); uint16_t u = (uint16_t)c; k += utf16_to_utf8(&u, 1, out + k); while (*s != ';' && s < e) s++; }
            else out[k++] = *s;
        } else out[k++] = *s;
    }
    out[k] = 0; x->p = e + cl < x->end ? e + cl : x->end; return out;
}
static CFObj *xml_value(X *x);
static CFObj *xml_value_tag(X *x, const char *tag, int kind) {
    if (!strcmp(tag, "true")) { if (kind == 1) read_tag(x, (char[16]){0}, 16); return cf_bool(1); }
    if (!strcmp(tag, "false")) { if (kind == 1) read_tag(x, (char[16]){0}, 16); return cf_bool(0); }
    if (!strcmp(tag, "dict")) {
        CFObj *d = cf_dict(); if (kind == 2) return d;
        char name[32];
        for (;;) {
            const char *save = x->p; int k = read_tag(x, name, sizeof name);
            if (k == 3 || k == 0) break;
            if (strcmp(name, "key")) { x->p = save; CFObj *junk = xml_value(x); cf_release(junk); continue; }
            char *key = k == 2 ? strdup("") : read_text(x, "key");
            CFObj *v = xml_value(x);
            if (v) cf_dict_take(d, key, v);
            free(key);
        }
        return d;
    }
    if (!strcmp(tag, "array")) {
        CFObj *a = cf_array(); if (kind == 2) return a;
        for (;;) {
            const char *save = x->p; char name[32]; int k = read_tag(x, name, sizeof name);
            if (k == 3 || k == 0) break;
            x->p = save; CFObj *v = xml_value(x); if (!v) break; cf_array_add(a, v); cf_release(v);
        }
        return a;
    }
    char *t = kind == 2 ? strdup("") : read_text(x, tag);
    CFObj *o = NULL;
    if (!strcmp(tag, "string") || !strcmp(tag, "key")) o = cf_str(t);
    else if (!strcmp(tag, "integer")) o = cf_int(strtoll(t, NULL, 0));
    else if (!strcmp(tag, "real")) o = cf_real(strtod(t, NULL));
    else if (!strcmp(tag, "date")) {
        struct tm tm = { 0 }; sscanf(t, "%d-%d-%dT%d:%d:%d", &tm.tm_year, &tm.tm_mon, &tm.tm_mday, &tm.tm_hour, &tm.tm_min, &tm.tm_sec);
        tm.tm_year -= 1900; tm.tm_mon -= 1; o = CFDateCreate(NULL, (double)timegm(&tm) - 978307200.0);
    } else if (!strcmp(tag, "data")) {
        size_t n = 0; unsigned char *out = malloc(strlen(t) + 1); uint32_t acc = 0; int bits = 0;
        for (char *s = t; *s; s++) {
            const char *q = strchr(b64, *s); if (!q || !*s) continue;
            acc = acc << 6 | (q - b64); bits += 6; if (bits >= 8) { bits -= 8; out[n++] = acc >> bits; }
        }
        o = cf_data(out, n); free(out);
    }
    free(t);
    return o;
}
static CFObj *xml_value(X *x) {
    char name[32]; int k = read_tag(x, name, sizeof name);
    if (k == 0 || k == 3) return NULL;
    return xml_value_tag(x, name, k);
}

/* ---- binary property lists ---- */
typedef struct { const unsigned char *b; size_t n; int osize, rsize; uint64_t count, table; int depth; } BP;
static uint64_t be(const unsigned char *p, int n) { uint64_t v = 0; for (int i = 0; i < n; i++) v = v << 8 | p[i]; return v; }
static CFObj *bp_obj(BP *bp, uint64_t idx);
static int bp_len(BP *bp, const unsigned char **p, int low, uint64_t *len) {
    if (low != 15) { *len = low; return 0; }
    int sz = 1 << ((*p)[0] & 15); *len = be(*p + 1, sz); *p += 1 + sz; return 0;
}
static CFObj *bp_obj(BP *bp, uint64_t idx) {
    if (idx >= bp->count || bp->depth > 64) return NULL;
    uint64_t off = be(bp->b + bp->table + idx * bp->osize, bp->osize);
    if (off >= bp->n) return NULL;
    const unsigned char *p = bp->b + off; int hi = *p >> 4, low = *p & 15; p++;
    uint64_t len; CFObj *o = NULL;
    switch (hi) {
    case 0: return low == 9 ? cf_bool(1) : cf_bool(0);
    case 1: return cf_int((int64_t)be(p, 1 << low));
    case 2: { uint64_t v = be(p, 1 << low); if (low == 2) { float f; uint32_t u = v; memcpy(&f, &u, 4); return cf_real(f); } double dd; memcpy(&dd, &v, 8); return cf_real(dd); }
    case 3: { uint64_t v = be(p, 8); double dd; memcpy(&dd, &v, 8); return CFDateCreate(NULL, dd); }
    case 4: bp_len(bp, &p, low, &len); return cf_data(p, len);
    case 5: bp_len(bp, &p, low, &len); return cf_strn((const char *)p, len);
    case 6: { bp_len(bp, &p, low, &len); uint16_t *u = malloc(len * 2 + 2); for (uint64_t i = 0; i < len; i++) u[i] = be(p + 2 * i, 2); o = CFStringCreateWithCharacters(NULL, u, len); free(u); return o; }
    case 10: {
        bp_len(bp, &p, low, &len); o = cf_array(); bp->depth++;
        for (uint64_t i = 0; i < len; i++) { CFObj *v = bp_obj(bp, be(p + i * bp->rsize, bp->rsize)); if (v) { cf_array_add(o, v); cf_release(v); } }
        bp->depth--; return o; }
    case 13: {
        bp_len(bp, &p, low, &len); o = cf_dict(); bp->depth++;
        for (uint64_t i = 0; i < len; i++) {
            CFObj *k = bp_obj(bp, be(p + i * bp->rsize, bp->rsize)), *v = bp_obj(bp, be(p + (len + i) * bp->rsize, bp->rsize));
            if (k && v && k->type == T_STRING) cf_dict_set(o, k->str, v);
            cf_release(k); cf_release(v);
        }
        bp->depth--; return o; }
    }
    return NULL;
}
CFObj *plist_parse(const unsigned char *buf, size_t n) {
    if (n >= 40 && memcmp(buf, "bplist00", 8) == 0) {
        const unsigned char *t = buf + n - 32;
        BP bp = { buf, n, t[6], t[7], be(t + 8, 8), be(t + 24, 8), 0 };
        if (bp.table >= n || bp.osize < 1 || bp.rsize < 1) return NULL;
        return bp_obj(&bp, be(t + 16, 8));
    }
    if (n >= 3 && buf[0] == 0xEF && buf[1] == 0xBB && buf[2] == 0xBF) { buf += 3; n -= 3; }   /* a UTF-8 byte order mark */
    X x = { (const char *)buf, (const char *)buf + n };
    char name[32]; int k;
    while ((k = read_tag(&x, name, sizeof name)) != 0) {
        if (!strcmp(name, "plist")) { if (k == 2) return NULL; continue; }
        return xml_value_tag(&x, name, k);
    }
    return NULL;
}
