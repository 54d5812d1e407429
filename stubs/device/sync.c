/*
 * Device stand-in, sync part: stands in for the phone's sync service (com.apple.mobilesync),
 * which hands out and takes the records of a data class in DeviceLink messages. The records of
 * a data class live beside the phone's folder in <folder>.<data class>.plist, a dictionary of
 * record id to record: <folder>.com.apple.Contacts.plist holds the contacts, their groups and
 * their phone numbers, e-mail addresses ... (the record kinds the program reads),
 * <folder>.com.apple.Notes.plist the notes.
 *   -> DLMessageVersionExchange 300 100          <- DLMessageVersionExchange DLVersionsOk
 *   -> DLMessageDeviceReady
 *   <- SDMessageSyncDataClassWithDevice <class> ...   -> SDMessageSyncDataClassWithComputer <class> ...
 *   <- SDMessageGetAllRecordsFromDevice <class>       -> SDMessageProcessChanges <class> {records} false
 *   <- SDMessageProcessChanges <class> {id: record, id: "" (removes it)} ...
 *                                                     -> SDMessageRemapRecordIdentifiers <class> {}
 *   <- SDMessageFinishSessionOnDevice <class>         -> SDMessageDeviceFinishedSession <class>
 *   <- DLMessageDisconnect
 */
#include "wdev.h"
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <arpa/inet.h>

static int rd(int fd, void *b, size_t n) { size_t k = 0; while (k < n) { ssize_t r = read(fd, (char *)b + k, n - k); if (r <= 0) return -1; k += r; } return 0; }
static CFObj *recv_msg(int fd) {
    uint32_t n; if (rd(fd, &n, 4)) return NULL; n = ntohl(n);
    if (n > 64 * 1024 * 1024) return NULL;
    unsigned char *b = malloc(n + 1); if (rd(fd, b, n)) { free(b); return NULL; }
    CFObj *o = plist_parse(b, n); free(b); return o;
}
static void send_msg(int fd, CFObj *o) {
    size_t n; char *x = plist_xml(o, &n); uint32_t be = htonl((uint32_t)n);
    if (write(fd, &be, 4) == 4) { size_t k = 0; while (k < n) { ssize_t w = write(fd, x + k, n - k); if (w <= 0) break; k += w; } }
    free(x); cf_release(o);
}
static CFObj *msg2(const char *name, const char *cls) { CFObj *m = cf_array(); CFObj *s = cf_str(name); cf_array_add(m, s); cf_release(s); if (cls) { s = cf_str(cls); cf_array_add(m, s); cf_release(s); } return m; }
static void add_take(CFObj *a, CFObj *v) { cf_array_add(a, v); cf_release(v); }
static const char *item_str(CFObj *a, CFIndex i) { return a && a->type == T_ARRAY && i < a->len && a->items[i]->type == T_STRING ? a->items[i]->str : NULL; }
static void store_path(const char *root, const char *cls, char *out, size_t cap) { snprintf(out, cap, "%s.%s.plist", root, cls); }

void sync_serve(int fd, const char *root) {
    CFObj *hello = msg2("DLMessageVersionExchange", NULL); add_take(hello, cf_int(300)); add_take(hello, cf_int(100));
    send_msg(fd, hello);
    CFObj *m; int ready = 0;
    while ((m = recv_msg(fd))) {
        const char *name = item_str(m, 0), *cls = item_str(m, 1);
        if (!name) { cf_release(m); break; }
        if (!strcmp(name, "DLMessageDisconnect")) { cf_release(m); break; }
        if (!strcmp(name, "DLMessageVersionExchange")) {
            if (cls && !strcmp(cls, "DLVersionsOk")) { ready = 1; send_msg(fd, msg2("DLMessageDeviceReady", NULL)); }
        } else if (!ready || !cls || strchr(cls, '/')) {
            CFObj *e = msg2("DLMessageProcessMessage", NULL); CFObj *d = cf_dict(); cf_dict_take(d, "ErrorCode", cf_int(1)); add_take(e, d); send_msg(fd, e);
        } else if (!strcmp(name, "SDMessageSyncDataClassWithDevice")) {
            CFObj *r = msg2("SDMessageSyncDataClassWithComputer", cls);
            add_take(r, cf_str("---")); add_take(r, cf_str("---")); add_take(r, cf_str("SDSyncTypeSlow")); add_take(r, cf_int(106));
            send_msg(fd, r);
        } else if (!strcmp(name, "SDMessageGetAllRecordsFromDevice")) {
            char path[4400]; store_path(root, cls, path, sizeof path);
            CFObj *recs = plist_read_file(path); if (!recs || recs->type != T_DICT) { cf_release(recs); recs = cf_dict(); }
            CFObj *r = msg2("SDMessageProcessChanges", cls); add_take(r, recs); add_take(r, cf_bool(0));
            send_msg(fd, r);
        } else if (!strcmp(name, "SDMessageProcessChanges")) {
            char path[4400]; store_path(root, cls, path, sizeof path);
            CFObj *recs = plist_read_file(path); if (!recs || recs->type != T_DICT) { cf_release(recs); recs = cf_dict(); }
            CFObj *changes = m->len > 2 ? m->items[2] : NULL;
            for (CFIndex i = 0; changes && changes->type == T_DICT && i < changes->len; i++) {
                const char *id = changes->keys[i]->str; CFObj *v = changes->items[i];
                if (v->type == T_STRING && !*v->str) cf_dict_remove(recs, id);
                else cf_dict_set(recs, id, v);
            }
            plist_write_file(recs, path); cf_release(recs);
            CFObj *r = msg2("SDMessageRemapRecordIdentifiers", cls); add_take(r, cf_dict());
            send_msg(fd, r);
        } else if (!strcmp(name, "SDMessageAcknowledgeChangesFromDevice")) {
            /* every record goes in one batch: nothing more to send */
        } else if (!strcmp(name, "SDMessageFinishSessionOnDevice")) {
            send_msg(fd, msg2("SDMessageDeviceFinishedSession", cls));
        } else {
            CFObj *r = msg2("SDMessageCancelSession", cls); add_take(r, cf_str("UnknownMessage")); send_msg(fd, r);
        }
        cf_release(m);
    }
}
