/*
 * Device stand-in, screenshot part: stands in for the phone's screenshot service
 * (com.apple.mobile.screenshotr), which hands out a picture of the screen in DeviceLink
 * messages. The screen is <folder>.screen.png when the folder has one, else the home screen
 * wallpaper <folder>.wallpaper.png; with neither the phone has no picture to give and says so.
 *   -> DLMessageVersionExchange 300 0            <- DLMessageVersionExchange DLVersionsOk 300
 *   -> DLMessageDeviceReady
 *   <- DLMessageProcessMessage {MessageType: ScreenShotRequest}
 *                      -> DLMessageProcessMessage {MessageType: ScreenShotReply, ScreenShotData: <png>}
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
static void add_take(CFObj *a, CFObj *v) { cf_array_add(a, v); cf_release(v); }
static const char *item_str(CFObj *a, CFIndex i) { return a && a->type == T_ARRAY && i < a->len && a->items[i]->type == T_STRING ? a->items[i]->str : NULL; }

void screenshot_serve(int fd, const char *root) {
    CFObj *hello = cf_array(); add_take(hello, cf_str("DLMessageVersionExchange")); add_take(hello, cf_int(300)); add_take(hello, cf_int(0));
    send_msg(fd, hello);
    CFObj *m; int ready = 0;
    while ((m = recv_msg(fd))) {
        const char *name = item_str(m, 0);
        if (!name || !strcmp(name, "DLMessageDisconnect")) { cf_release(m); break; }
        if (!strcmp(name, "DLMessageVersionExchange")) {
            const char *ok = item_str(m, 1);
            if (ok && !strcmp(ok, "DLVersionsOk")) { ready = 1; CFObj *r = cf_array(); add_take(r, cf_str("DLMessageDeviceReady")); send_msg(fd, r); }
        } else if (!strcmp(name, "DLMessageProcessMessage")) {
            CFObj *req = m->len > 1 ? m->items[1] : NULL, *reply = cf_dict();
            const char *type = req && req->type == T_DICT ? cf_dict_str(req, "MessageType") : NULL;
            if (!ready || !type || strcmp(type, "ScreenShotRequest")) cf_dict_take(reply, "ErrorCode", cf_int(1));
            else {
                char path[4300]; size_t n = 0;
                snprintf(path, sizeof path, "%s.screen.png", root);
                unsigned char *b = read_file(path, &n);
                if (!b) { snprintf(path, sizeof path, "%s.wallpaper.png", root); b = read_file(path, &n); }
                if (!b) cf_dict_take(reply, "ErrorCode", cf_int(2));
                else { cf_dict_take(reply, "MessageType", cf_str("ScreenShotReply")); cf_dict_take(reply, "ScreenShotData", cf_data(b, n)); free(b); }
            }
            CFObj *r = cf_array(); add_take(r, cf_str("DLMessageProcessMessage")); add_take(r, reply); send_msg(fd, r);
        }
        cf_release(m);
    }
}
