/*
 * Device stand-in, zip part: reads an .ipa (a zip archive) the way the phone's installer
 * does, and writes the application archives the phone makes, inflating and checking with
 * the system's zlib (libz.so.1).
 */
#include "wdev.h"
#include <stdlib.h>
#include <string.h>
#include <dirent.h>
#include <sys/stat.h>

/* zlib's own interface (libz.so.1), declared here so that no development headers are needed */
typedef struct {
    const unsigned char *next_in; unsigned avail_in; unsigned long total_in;
    unsigned char *next_out; unsigned avail_out; unsigned long total_out;
    const char *msg; void *state; void *zalloc, *zfree, *opaque;
    int data_type; unsigned long adler, reserved;
} z_stream;
extern int inflateInit2_(z_stream *s, int windowBits, const char *version, int size);
extern int inflate(z_stream *s, int flush);
extern int inflateEnd(z_stream *s);
extern unsigned long crc32(unsigned long crc, const unsigned char *buf, unsigned len);

static uint32_t le(const unsigned char *p, int n) { uint32_t v = 0; for (int i = n - 1; i >= 0; i--) v = v << 8 | p[i]; return v; }

int zip_open(Zip *z, const char *path) {
    memset(z, 0, sizeof *z);
    z->buf = read_file(path, &z->n);
    if (!z->buf || z->n < 22) return -1;
    long eocd = -1;
    for (long i = (long)z->n - 22; i >= 0 && i >= (long)z->n - 22 - 65535; i--)
        if (le(z->buf + i, 4) == 0x06054b50) { eocd = i; break; }
    if (eocd < 0) return -1;
    int count = le(z->buf + eocd + 10, 2); uint32_t cd = le(z->buf + eocd + 16, 4);
    z->e = calloc(count ? count : 1, sizeof(ZipEntry));
    for (int i = 0; i < count && cd + 46 <= z->n; i++) {
        const unsigned char *p = z->buf + cd;
        if (le(p, 4) != 0x02014b50) break;
        ZipEntry *e = &z->e[z->count++];
        e->method = le(p + 10, 2); e->crc = le(p + 16, 4); e->csize = le(p + 20, 4); e->usize = le(p + 24, 4);
        int nl = le(p + 28, 2), xl = le(p + 30, 2), cl = le(p + 32, 2);
        e->offset = le(p + 42, 4);
        e->name = strndup((const char *)p + 46, nl);
        /* Zip64: sizes and offset that do not fit stand in the extra field 0x0001, in this order */
        for (const unsigned char *x = p + 46 + nl, *xe = x + xl; x + 4 <= xe; x += 4 + le(x + 2, 2)) {
            if (le(x, 2) != 1) continue;
            const unsigned char *v = x + 4;
            if (e->usize == 0xffffffffu) { e->usize = (uint64_t)le(v, 4) | (uint64_t)le(v + 4, 4) << 32; v += 8; }
            if (e->csize == 0xffffffffu) { e->csize = (uint64_t)le(v, 4) | (uint64_t)le(v + 4, 4) << 32; v += 8; }
            if (e->offset == 0xffffffffu) { e->offset = (uint64_t)le(v, 4) | (uint64_t)le(v + 4, 4) << 32; }
            break;
        }
        cd += 46 + nl + xl + cl;
    }
    return 0;
}
void zip_close(Zip *z) { for (int i = 0; i < z->count; i++) free(z->e[i].name); free(z->e); free(z->buf); memset(z, 0, sizeof *z); }
unsigned char *zip_extract(Zip *z, ZipEntry *e, size_t *n) {
    if (e->offset + 30 > z->n) return NULL;
    const unsigned char *p = z->buf + e->offset;
    if (le(p, 4) != 0x04034b50) return NULL;
    size_t data = e->offset + 30 + le(p + 26, 2) + le(p + 28, 2);
    if (data + e->csize > z->n) return NULL;
    unsigned char *out = malloc(e->usize + 1);
    if (e->method == 0) memcpy(out, z->buf + data, e->usize);
    else if (e->method == 8) {
        z_stream s; memset(&s, 0, sizeof s);
        if (inflateInit2_(&s, -15, "1.2.13", (int)sizeof s) != 0) { free(out); return NULL; }
        s.next_in = z->buf + data; s.avail_in = e->csize; s.next_out = out; s.avail_out = e->usize;
        int r = inflate(&s, 4 /* Z_FINISH */); inflateEnd(&s);
        if (r != 1 /* Z_STREAM_END */ && !(r == 0 && s.total_out == e->usize)) { free(out); return NULL; }
    } else { free(out); return NULL; }
    if (crc32(0, out, e->usize) != e->crc) { free(out); return NULL; }
    *n = e->usize; out[*n] = 0; return out;
}

static void w16(FILE *f, unsigned v) { fputc(v & 255, f); fputc(v >> 8 & 255, f); }
static void w32(FILE *f, uint32_t v) { w16(f, v & 0xffff); w16(f, v >> 16); }
int zipw_open(ZipOut *z, const char *path) { memset(z, 0, sizeof *z); z->f = fopen(path, "wb"); return z->f ? 0 : -1; }
int zipw_add(ZipOut *z, const char *name, const unsigned char *data, size_t n) {
    if (z->count == z->cap) { z->cap = z->cap ? z->cap * 2 : 32; z->c = realloc(z->c, z->cap * sizeof *z->c); }
    struct ZCent *c = &z->c[z->count++];
    c->name = strdup(name); c->crc = crc32(0, data, n); c->size = n; c->offset = ftell(z->f);
    w32(z->f, 0x04034b50); w16(z->f, 10); w16(z->f, 0x800); w16(z->f, 0); w16(z->f, 0); w16(z->f, 0x21);
    w32(z->f, c->crc); w32(z->f, n); w32(z->f, n); w16(z->f, strlen(name)); w16(z->f, 0);
    fwrite(name, 1, strlen(name), z->f); fwrite(data, 1, n, z->f);
    return ferror(z->f) ? -1 : 0;
}
int zipw_add_tree(ZipOut *z, const char *prefix, const char *dir) {
    DIR *d = opendir(dir); if (!d) return -1;
    struct dirent *de; int r = 0;
    while ((de = readdir(d)) && r == 0) {
        if (!strcmp(de->d_name, ".") || !strcmp(de->d_name, "..")) continue;
        char path[4096], name[4096]; struct stat st;
        snprintf(path, sizeof path, "%s/%s", dir, de->d_name); snprintf(name, sizeof name, "%s%s", prefix, de->d_name);
        if (lstat(path, &st)) continue;
        if (S_ISDIR(st.st_mode)) { strcat(name, "/"); r = zipw_add(z, name, (const unsigned char *)"", 0); if (!r) r = zipw_add_tree(z, name, path); }
        else if (S_ISREG(st.st_mode)) { size_t n; unsigned char *b = read_file(path, &n); if (b) { r = zipw_add(z, name, b, n); free(b); } }
    }
    closedir(d); return r;
}
int zipw_close(ZipOut *z) {
    long cd = ftell(z->f);
    for (int i = 0; i < z->count; i++) {
        struct ZCent *c = &z->c[i];
        w32(z->f, 0x02014b50); w16(z->f, 0x31e); w16(z->f, 10); w16(z->f, 0x800); w16(z->f, 0); w16(z->f, 0); w16(z->f, 0x21);
        w32(z->f, c->crc); w32(z->f, c->size); w32(z->f, c->size); w16(z->f, strlen(c->name)); w16(z->f, 0); w16(z->f, 0);
        w16(z->f, 0); w16(z->f, 0); w32(z->f, c->name[strlen(c->name) - 1] == '/' ? 0x41ed0010 : 0x81a40000); w32(z->f, c->offset);
        fwrite(c->name, 1, strlen(c->name), z->f); free(c->name);
    }
    long end = ftell(z->f);
    w32(z->f, 0x06054b50); w16(z->f, 0); w16(z->f, 0); w16(z->f, z->count); w16(z->f, z->count);
    w32(z->f, end - cd); w32(z->f, cd); w16(z->f, 0);
    int r = ferror(z->f) ? -1 : 0; fclose(z->f); free(z->c); return r;
}
