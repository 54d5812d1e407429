/*
 * Device stand-in, device part: stands in for iTunesMobileDevice.dll (and the Ws2_32.dll
 * socket calls used on its service connections). Its phone is the folder named by the
 * environment variable WELMERO_DEVICE_DIR: while that folder exists one device is announced
 * as connected, and its disconnection when the variable is cleared or the folder goes away.
 *   <folder>/                 what the phone's AFC service shows (Media)
 *   <folder>.plist            the device values (lockdown), read and written here
 *   <folder>/Applications/<bundle id>/   an installed application: <Name>.app (from the .ipa),
 *                             Documents, Library/Caches, Library/Preferences, tmp
 *   <folder>/ApplicationArchives/<bundle id>.zip   archived applications
 *   <folder>/PublicStaging/   packages copied over for installation
 *   <folder>/Library/SpringBoard/IconState.plist   the home screen layout (springboard icon state)
 * Recovery mode is a state kept in this process.
 */
#include "wdev.h"
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <dirent.h>
#include <errno.h>
#include <fcntl.h>
#include <arpa/inet.h>
#include <sys/stat.h>
#include <sys/statvfs.h>
#include <sys/socket.h>
#include <sys/file.h>

#define E_UNDEFINED 0xe8000001
#define E_INVALIDARG 0xe8000007
#define E_NOTFOUND 0xe8000008
#define E_NOTCONNECTED 0xe800000b
#define E_INVALIDSERVICE 0xe8000022
#define E_MISSINGBUNDLEID 0xe800004c
#define E_EXTRACTIONFAILED 0xe8000050
#define E_INSPECTIONFAILED 0xe8000051

typedef struct Dev { uint32_t magic; int id; char root[4096]; char values[4200]; char udid[64]; int autoboot; } Dev;
#define DEV_MAGIC 0x57444556
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static Dev *current;          /* the device for the folder now set, or NULL */
static int recovery;          /* the current device is in recovery mode */
static int next_id = 1;

/* ---- the folder and its device ---- */
static void device_dir(char *out, size_t cap) {
    const char *d = getenv("WELMERO_DEVICE_DIR"); struct stat st;
    out[0] = 0;
    if (!d || !*d || stat(d, &st) || !S_ISDIR(st.st_mode)) return;
    if (!realpath(d, out)) out[0] = 0;
    (void)cap;
}
static Dev *device_for(const char *dir) {
    if (current && !strcmp(current->root, dir)) return current;
    Dev *d = calloc(1, sizeof(Dev)); d->magic = DEV_MAGIC; d->id = next_id++;
    snprintf(d->root, sizeof d->root, "%s", dir);
    snprintf(d->values, sizeof d->values, "%s.plist", dir);
    /* a stable identifier computed from the folder (FNV-1a over its path), unless the values name one */
    uint64_t h1 = 1469598103934665603ULL, h2 = 1099511628211ULL;
    for (const char *p = dir; *p; p++) { h1 = (h1 ^ (unsigned char)*p) * 1099511628211ULL; h2 = (h2 ^ (unsigned char)*p) * 1469598103934665603ULL; }
    snprintf(d->udid, sizeof d->udid, "%016llx%016llx%08x", (unsigned long long)h1, (unsigned long long)h2, (unsigned)(h1 >> 32 ^ h2));
    CFObj *v = plist_read_file(d->values); const char *u = cf_dict_str(v, "UniqueDeviceID");
    if (u) snprintf(d->udid, sizeof d->udid, "%s", u);
    cf_release(v);
    current = d; recovery = 0;
    return d;
}
static Dev *dev_of(void *p) { Dev *d = p; return d && d->magic == DEV_MAGIC ? d : NULL; }
static int dev_present(Dev *d) {
    char dir[4096]; device_dir(dir, sizeof dir);
    return d && dir[0] && !strcmp(dir, d->root);
}

static int mkdirs(const char *path) {
    char tmp[4096]; snprintf(tmp, sizeof tmp, "%s", path);
    for (char *p = tmp + 1; *p; p++) if (*p == '/') { *p = 0; mkdir(tmp, 0755); *p = '/'; }
    return mkdir(tmp, 0755) && errno != EEXIST ? -1 : 0;
}
static int rmtree(const char *path) {
    struct stat st; if (lstat(path, &st)) return -1;
    if (S_ISDIR(st.st_mode)) {
        DIR *d = opendir(path); struct dirent *e;
        while (d && (e = readdir(d))) {
            if (!strcmp(e->d_name, ".") || !strcmp(e->d_name, "..")) continue;
            char sub[4096]; snprintf(sub, sizeof sub, "%s/%s", path, e->d_name); rmtree(sub);
        }
        if (d) closedir(d);
        return rmdir(path);
    }
    return unlink(path);
}
static int64_t du(const char *path) {
    struct stat st; if (lstat(path, &st)) return 0;
    if (!S_ISDIR(st.st_mode)) return st.st_size;
    int64_t sum = 0; DIR *d = opendir(path); struct dirent *e;
    while (d && (e = readdir(d))) {
        if (!strcmp(e->d_name, ".") || !strcmp(e->d_name, "..")) continue;
        char sub[4096]; snprintf(sub, sizeof sub, "%s/%s", path, e->d_name); sum += du(sub);
    }
    if (d) closedir(d);
    return sum;
}

/* ---- device notifications ---- */
typedef struct __attribute__((packed)) { void *dev; uint32_t msg; uint32_t flags; } NotifyInfo;
typedef void (*NotifyCb)(NotifyInfo *);
/* A program registers for the phone and for recovery devices from one thread; the pair keeps the
   order a real phone has: it leaves before it comes back in recovery, and the recovery device
   leaves before the phone comes back. 'announced' is what the program was last told is there. */
typedef struct { unsigned char b[128]; } Block;
typedef void (*BlockCb)(Block *);
typedef struct RSub { BlockCb dfuc, recc, dfud, recd; struct Sub *phone; Dev *announced; } RSub;
typedef struct Sub { NotifyCb cb; void *ctx; int stop; pthread_t th, owner; Dev *announced; RSub *rec; struct Sub *prev; } Sub;
static Sub *subs;
static void set_announced(Dev **field, Dev *d) { pthread_mutex_lock(&lock); *field = d; pthread_mutex_unlock(&lock); }
static void *watch(void *arg) {
    Sub *s = arg;
    while (!s->stop) {
        char dir[4096]; device_dir(dir, sizeof dir);
        pthread_mutex_lock(&lock);
        Dev *want = dir[0] ? device_for(dir) : NULL;
        if (want && (recovery || (s->rec && s->rec->announced))) want = NULL;
        pthread_mutex_unlock(&lock);
        if (s->announced && s->announced != want) { NotifyInfo i = { s->announced, 2, 0 }; s->cb(&i); set_announced(&s->announced, NULL); }
        if (want && !s->announced) { NotifyInfo i = { want, 1, 0 }; set_announced(&s->announced, want); s->cb(&i); }
        usleep(300000);
    }
    set_announced(&s->announced, NULL);
    return NULL;
}
EXPORT int AMDeviceNotificationSubscribe(NotifyCb cb, uint32_t u0, uint32_t u1, uint32_t ctx, void **notification) {
    Sub *s = calloc(1, sizeof(Sub)); s->cb = cb; s->owner = pthread_self();
    pthread_mutex_lock(&lock); s->prev = subs; subs = s; pthread_mutex_unlock(&lock);
    pthread_create(&s->th, NULL, watch, s); pthread_detach(s->th);
    if (notification) *notification = s;
    return 0;
}
EXPORT int AMDeviceNotificationUnsubscribe(void *n) { if (n) ((Sub *)n)->stop = 1; return 0; }
EXPORT int AMSInitialize(void) { return 0; }

/* recovery mode: a 128-byte block handed to the callbacks, holding the device */
static void *watch_recovery(void *arg) {
    RSub *s = arg;
    for (;;) {
        pthread_mutex_lock(&lock);
        Dev *want = recovery && current && dev_present(current) && !(s->phone && s->phone->announced) ? current : NULL;
        pthread_mutex_unlock(&lock);
        Block blk; memset(&blk, 0, sizeof blk);
        if (s->announced && s->announced != want) { memcpy(blk.b, &s->announced, sizeof(void *)); if (s->recd) s->recd(&blk); set_announced(&s->announced, NULL); }
        if (want && !s->announced) { set_announced(&s->announced, want); memcpy(blk.b, &want, sizeof(void *)); if (s->recc) s->recc(&blk); }
        usleep(300000);
    }
    return NULL;
}
EXPORT int AMRestoreRegisterForDeviceNotifications(BlockCb dfuc, BlockCb recc, BlockCb dfud, BlockCb recd, uint32_t u, void **ctx) {
    RSub *s = calloc(1, sizeof(RSub)); s->dfuc = dfuc; s->recc = recc; s->dfud = dfud; s->recd = recd;
    pthread_mutex_lock(&lock);
    for (Sub *p = subs; p; p = p->prev) if (!p->rec && pthread_equal(p->owner, pthread_self())) { p->rec = s; s->phone = p; break; }
    pthread_mutex_unlock(&lock);
    pthread_t th; pthread_create(&th, NULL, watch_recovery, s); pthread_detach(th);
    if (ctx) *ctx = s;
    return 0;
}
static Dev *block_dev(const unsigned char *b) { Dev *d; memcpy(&d, b, sizeof d); return dev_of(d); }
EXPORT int AMDeviceEnterRecovery(void *dev) {
    Dev *d = dev_of(dev); if (!d || !dev_present(d)) return E_NOTCONNECTED;
    pthread_mutex_lock(&lock); if (d == current) { recovery = 1; d->autoboot = 0; } pthread_mutex_unlock(&lock);
    return 0;
}
static CFObj *value_of(Dev *d, const char *domain, const char *key);
EXPORT CFTypeRef AMRecoveryModeDeviceCopySerialNumber(const unsigned char *b) {
    Dev *d = block_dev(b); CFObj *v = d ? value_of(d, NULL, "SerialNumber") : NULL; return v;
}
EXPORT CFTypeRef AMRecoveryModeDeviceCopyIMEI(const unsigned char *b) {
    Dev *d = block_dev(b); return d ? value_of(d, NULL, "InternationalMobileEquipmentIdentity") : NULL;
}
EXPORT CFTypeRef AMRecoveryModeDeviceCopyAuthlnstallPreflightOptions(const unsigned char *b, void *u, void *o) {
    Dev *d = block_dev(b); if (!d) return NULL;
    CFObj *r = cf_dict(), *v;
    if ((v = value_of(d, NULL, "UniqueChipID"))) cf_dict_take(r, "ApECID", v);
    if ((v = value_of(d, NULL, "ChipID"))) cf_dict_take(r, "ApChipID", v);
    if ((v = value_of(d, NULL, "BoardId"))) cf_dict_take(r, "ApBoardID", v);
    if ((v = value_of(d, NULL, "SerialNumber"))) cf_dict_take(r, "SerialNumber", v);
    return r;
}
EXPORT int AMRecoveryModeDeviceGetLocationID(const unsigned char *b) { Dev *d = block_dev(b); return d ? d->id : 0; }
EXPORT int AMRecoveryModeDeviceGetProductID(const unsigned char *b) { return block_dev(b) ? 0x1281 : 0; }
EXPORT int AMRecoveryModeDeviceGetProductType(const unsigned char *b) {
    Dev *d = block_dev(b); CFObj *v = d ? value_of(d, NULL, "ChipID") : NULL; int r = v && v->type == T_NUMBER ? (int)v->ival : 0; cf_release(v); return r;
}
EXPORT int AMRecoveryModeDeviceGetTypeID(void) { return 0; }
EXPORT int AMRecoveryModeDeviceGetProgress(const unsigned char *b, void *p, void *t) { return 0; }
EXPORT int AMRecoveryModeGetSoftwareBuildVersion(void) { return 0; }
EXPORT int AMRecoveryModeDeviceSetAutoBoot(const unsigned char *b, unsigned char on) {
    Dev *d = block_dev(b); if (!d) return E_INVALIDARG; d->autoboot = on; return 0;
}
EXPORT int AMRecoveryModeDeviceReboot(const unsigned char *b) {
    Dev *d = block_dev(b); if (!d) return E_INVALIDARG;
    pthread_mutex_lock(&lock); if (d == current && d->autoboot) recovery = 0; pthread_mutex_unlock(&lock);
    return 0;
}
EXPORT int AMRestoreModeDeviceCreate(uint32_t a, int id, uint32_t b) { return 0; }

/* ---- connection, session, pairing ---- */
EXPORT int AMDeviceConnect(void *dev) { return dev_present(dev_of(dev)) ? 0 : E_NOTCONNECTED; }
EXPORT int AMDeviceDisconnect(void *dev) { return dev_of(dev) ? 0 : E_INVALIDARG; }
EXPORT int AMDeviceIsPaired(void *dev) { return dev_of(dev) != NULL; }
EXPORT int AMDevicePair(void *dev) { return dev_present(dev_of(dev)) ? 0 : E_NOTCONNECTED; }
EXPORT int AMDeviceUnpair(void *dev) { return dev_of(dev) ? 0 : E_INVALIDARG; }
EXPORT int AMDeviceValidatePairing(void *dev) { return dev_present(dev_of(dev)) ? 0 : E_NOTCONNECTED; }
EXPORT int AMDeviceStartSession(void *dev) { return dev_present(dev_of(dev)) ? 0 : E_NOTCONNECTED; }
EXPORT int AMDeviceStopSession(void *dev) { return dev_of(dev) ? 0 : E_INVALIDARG; }
EXPORT void AMDeviceRetain(void *dev) { }
EXPORT int AMDeviceRelease(void *dev) { return 0; }
EXPORT int AMDeviceGetConnectionID(void *dev) { Dev *d = dev_of(dev); return d ? d->id : 0; }
EXPORT int AMDeviceGetInterfaceType(void *dev) { return dev_of(dev) ? 1 : 0; }
EXPORT CFTypeRef AMDeviceCopyDeviceIdentifier(void *dev) { Dev *d = dev_of(dev); return d ? cf_str(d->udid) : NULL; }

/* ---- device values ---- */
static CFObj *disk_usage(Dev *d, CFObj *given) {
    CFObj *r = given && given->type == T_DICT ? cf_copy(given) : cf_dict();
    struct statvfs vfs; int64_t total = 0, avail = 0;
    if (!statvfs(d->root, &vfs)) { total = (int64_t)vfs.f_blocks * vfs.f_frsize; avail = (int64_t)vfs.f_bavail * vfs.f_frsize; }
    CFObj *cap = cf_dict_get(r, "TotalDataCapacity");
    if (cap && cap->type == T_NUMBER) {           /* a capacity named in the values: what is free follows from the folder's use */
        total = cap->ival; avail = total - du(d->root); if (avail < 0) avail = 0;
    }
    if (!cf_dict_get(r, "TotalDiskCapacity")) cf_dict_take(r, "TotalDiskCapacity", cf_int(total));
    cf_dict_take(r, "TotalDataCapacity", cf_int(total));
    cf_dict_take(r, "TotalDataAvailable", cf_int(avail));
    cf_dict_take(r, "AmountDataAvailable", cf_int(avail));
    if (!cf_dict_get(r, "TotalSystemCapacity")) cf_dict_take(r, "TotalSystemCapacity", cf_int(0));
    if (!cf_dict_get(r, "TotalSystemAvailable")) cf_dict_take(r, "TotalSystemAvailable", cf_int(0));
    if (!cf_dict_get(r, "AmountDataReserved")) cf_dict_take(r, "AmountDataReserved", cf_int(0));
    return r;
}
static CFObj *value_of(Dev *d, const char *domain, const char *key) {
    pthread_mutex_lock(&lock);
    CFObj *all = plist_read_file(d->values); if (!all || all->type != T_DICT) { cf_release(all); all = cf_dict(); }
    CFObj *scope = domain ? cf_dict_get(all, domain) : all, *r = NULL;
    if (domain && !strncmp(domain, "com.apple.disk_usage", 20)) scope = disk_usage(d, scope);
    else if (scope) cf_retain(scope);
    if (!domain) {
        if (!cf_dict_get(all, "UniqueDeviceID")) cf_dict_take(scope, "UniqueDeviceID", cf_str(d->udid));
        if (!cf_dict_get(all, "DeviceName")) { const char *b = strrchr(d->root, '/'); cf_dict_take(scope, "DeviceName", cf_str(b ? b + 1 : d->root)); }
    }
    if (scope) r = key ? cf_copy(cf_dict_get(scope, key)) : cf_copy(scope);
    cf_release(scope); cf_release(all);
    pthread_mutex_unlock(&lock);
    return r;
}
static char *str_of(CFObj *s) { return s && s->type == T_STRING ? s->str : NULL; }
EXPORT CFTypeRef AMDeviceCopyValue(void *dev, CFTypeRef domain, CFTypeRef key) {
    Dev *d = dev_of(dev); if (!d || !dev_present(d)) return NULL;
    return value_of(d, str_of(domain), str_of(key));
}
EXPORT int AMDeviceSetValue(void *dev, CFTypeRef domain, CFTypeRef key, CFTypeRef value) {
    Dev *d = dev_of(dev); if (!d || !dev_present(d)) return E_NOTCONNECTED;
    if (!str_of(key) || !value) return E_INVALIDARG;
    pthread_mutex_lock(&lock);
    CFObj *all = plist_read_file(d->values); if (!all || all->type != T_DICT) { cf_release(all); all = cf_dict(); }
    CFObj *scope = all;
    if (str_of(domain)) { scope = cf_dict_get(all, domain->str); if (!scope || scope->type != T_DICT) { cf_dict_take(all, domain->str, cf_dict()); scope = cf_dict_get(all, domain->str); } }
    cf_dict_take(scope, key->str, cf_copy(value));
    int r = plist_write_file(all, d->values) ? 0xe8000005 : 0;
    cf_release(all);
    pthread_mutex_unlock(&lock);
    return r;
}

/* ---- services: each is a socket pair; this side serves the far end ---- */
enum { S_AFC = 1, S_HOUSEARREST, S_INSTALL, S_SPRINGBOARD, S_SYNC, S_SCREENSHOT };
typedef struct { int used, kind, peer, served; Dev *dev; char root[4096]; } Svc;   /* served: a thread serves peer; it closes peer when done */
typedef struct { int fd, peer, kind; Dev *dev; } Job;   /* what a thread serves, taken when it is started */
static Svc svcs[1024];
static Svc *svc_of(int fd) { return fd >= 0 && fd < 1024 && svcs[fd].used ? &svcs[fd] : NULL; }

static int read_all(int fd, void *b, size_t n) { size_t k = 0; while (k < n) { ssize_t r = read(fd, (char *)b + k, n - k); if (r <= 0) return -1; k += r; } return 0; }
static CFObj *recv_plist(int fd) {
    uint32_t n; if (read_all(fd, &n, 4)) return NULL; n = ntohl(n);
    if (n > 64 * 1024 * 1024) return NULL;
    unsigned char *b = malloc(n + 1); if (read_all(fd, b, n)) { free(b); return NULL; }
    CFObj *o = plist_parse(b, n); free(b); return o;
}
static void send_plist(int fd, CFObj *o) {
    size_t n; char *x = plist_xml(o, &n); uint32_t be = htonl((uint32_t)n);
    if (write(fd, &be, 4) == 4) { ssize_t w = write(fd, x, n); (void)w; }
    free(x);
}
static void send_status(int fd, const char *status, int percent) {
    CFObj *m = cf_dict(); cf_dict_take(m, "Status", cf_str(status));
    if (percent >= 0) cf_dict_take(m, "PercentComplete", cf_int(percent));
    send_plist(fd, m); cf_release(m);
}
static void send_error(int fd, const char *err) { CFObj *m = cf_dict(); cf_dict_take(m, "Error", cf_str(err)); send_plist(fd, m); cf_release(m); }

/* ---- applications ---- */
static int find_app(const char *container, char *app, size_t cap) {
    DIR *dd = opendir(container); struct dirent *e; int found = 0;
    while (dd && (e = readdir(dd))) {
        size_t l = strlen(e->d_name);
        if (l > 4 && !strcmp(e->d_name + l - 4, ".app")) { snprintf(app, cap, "%s/%s", container, e->d_name); found = 1; break; }
    }
    if (dd) closedir(dd);
    return found;
}
static CFObj *app_info(Dev *d, const char *id) {
    char container[4200], app[4400], path[4500];
    snprintf(container, sizeof container, "%s/Applications/%s", d->root, id);
    if (!find_app(container, app, sizeof app)) return NULL;
    snprintf(path, sizeof path, "%s/Info.plist", app);
    CFObj *info = plist_read_file(path); if (!info || info->type != T_DICT) { cf_release(info); return NULL; }
    const char *appname = strrchr(app, '/') + 1;
    snprintf(path, sizeof path, "/Applications/%s/%s", id, appname); cf_dict_take(info, "Path", cf_str(path));
    snprintf(path, sizeof path, "/Applications/%s", id); cf_dict_take(info, "Container", cf_str(path));
    cf_dict_take(info, "ApplicationType", cf_str("User"));
    int64_t appsize = du(app);
    cf_dict_take(info, "StaticDiskUsage", cf_int(appsize));
    cf_dict_take(info, "DynamicDiskUsage", cf_int(du(container) - appsize));
    snprintf(path, sizeof path, "%s/iTunesMetadata.plist", container);
    CFObj *meta = plist_read_file(path);
    if (meta && meta->type == T_DICT) { CFObj *item = cf_dict_get(meta, "itemId"); if (item) cf_dict_set(info, "ItemId", item); }
    cf_release(meta);
    return info;
}
static CFObj *app_list(Dev *d, const char *type) {
    CFObj *r = cf_dict(); char dir[4200]; snprintf(dir, sizeof dir, "%s/Applications", d->root);
    if (type && strcmp(type, "User") && strcmp(type, "Any")) return r;   /* the folder holds user applications only */
    DIR *dd = opendir(dir); struct dirent *e;
    while (dd && (e = readdir(dd))) {
        if (e->d_name[0] == '.') continue;
        CFObj *info = app_info(d, e->d_name);
        const char *id = cf_dict_str(info, "CFBundleIdentifier");
        if (info && id && !strcmp(id, e->d_name)) cf_dict_set(r, e->d_name, info);
        cf_release(info);
    }
    if (dd) closedir(dd);
    return r;
}
typedef void (*StatusCb)(CFTypeRef info, void *ctx);
static void report(StatusCb cb, void *ctx, const char *status, int percent) {
    if (!cb) return;
    CFObj *m = cf_dict(); cf_dict_take(m, "Status", cf_str(status)); cf_dict_take(m, "PercentComplete", cf_int(percent));
    cb(m, ctx); cf_release(m);
}
static int install_package(Dev *d, const char *pkg, StatusCb cb, void *ctx) {
    Zip z; if (zip_open(&z, pkg)) { zip_close(&z); return E_EXTRACTIONFAILED; }
    report(cb, ctx, "CreatingStagingDirectory", 5);
    report(cb, ctx, "ExtractingPackage", 15);
    char appdir[1024] = ""; CFObj *info = NULL;
    for (int i = 0; i < z.count; i++) {
        const char *n = z.e[i].name, *s = strchr(n + 8, '/');
        if (strncmp(n, "Payload/", 8) || !s || strcmp(s, "/Info.plist") || (size_t)(s - n) < 13 || strncmp(s - 4, ".app", 4)) continue;
        size_t len; unsigned char *b = zip_extract(&z, &z.e[i], &len);
        if (b) { info = plist_parse(b, len); free(b); }
        snprintf(appdir, sizeof appdir, "%.*s", (int)(s - n), n);
        break;
    }
    report(cb, ctx, "InspectingPackage", 20);
    const char *id = cf_dict_str(info, "CFBundleIdentifier");
    if (!info || info->type != T_DICT) { cf_release(info); zip_close(&z); return E_INSPECTIONFAILED; }
    if (!id || !*id || strchr(id, '/')) { cf_release(info); zip_close(&z); return E_MISSINGBUNDLEID; }
    report(cb, ctx, "PreflightingApplication", 30);
    char container[4200], target[4400]; snprintf(container, sizeof container, "%s/Applications/%s", d->root, id);
    mkdirs(container);
    char old[4400]; if (find_app(container, old, sizeof old)) rmtree(old);      /* an update keeps the data */
    report(cb, ctx, "InstallingApplication", 40);
    size_t plen = strlen(appdir); int r = 0;
    for (int i = 0; i < z.count && !r; i++) {
        const char *n = z.e[i].name; const char *rel = NULL;
        if (!strncmp(n, appdir, plen) && (n[plen] == '/' || !n[plen])) rel = n + strlen("Payload/");
        else if (!strcmp(n, "iTunesMetadata.plist")) rel = n;
        if (!rel || strstr(rel, "..")) continue;
        snprintf(target, sizeof target, "%s/%s", container, rel);
        if (n[strlen(n) - 1] == '/') { mkdirs(target); continue; }
        char *slash = strrchr(target, '/'); *slash = 0; mkdirs(target); *slash = '/';
        size_t len; unsigned char *b = zip_extract(&z, &z.e[i], &len);
        FILE *f = b ? fopen(target, "wb") : NULL;
        if (!f) r = E_EXTRACTIONFAILED; else { fwrite(b, 1, len, f); fclose(f); }
        free(b);
        report(cb, ctx, "InstallingApplication", 40 + 50 * (i + 1) / z.count);
    }
    const char *sub[] = { "Documents", "Library/Caches", "Library/Preferences", "tmp" };
    for (int i = 0; i < 4 && !r; i++) { snprintf(target, sizeof target, "%s/%s", container, sub[i]); mkdirs(target); }
    if (!r) { report(cb, ctx, "PostflightingApplication", 90); report(cb, ctx, "GeneratingApplicationMap", 95); }
    cf_release(info); zip_close(&z);
    return r;
}
static int uninstall(Dev *d, const char *id) {
    char container[4200]; snprintf(container, sizeof container, "%s/Applications/%s", d->root, id);
    struct stat st; if (!id || strchr(id, '/') || stat(container, &st)) return E_NOTFOUND;
    return rmtree(container) ? 0xe8000043 : 0;
}
static int archive(Dev *d, const char *id, const char *type, int skipuninstall, int fd) {
    char container[4200], app[4400], zipname[4400];
    snprintf(container, sizeof container, "%s/Applications/%s", d->root, id);
    if (strchr(id, '/') || !find_app(container, app, sizeof app)) return E_NOTFOUND;
    snprintf(zipname, sizeof zipname, "%s/ApplicationArchives", d->root); mkdirs(zipname);
    snprintf(zipname, sizeof zipname, "%s/ApplicationArchives/%s.zip", d->root, id);
    ZipOut z; if (zipw_open(&z, zipname)) return 0xe8000005;
    if (fd >= 0) send_status(fd, "ArchivingApplication", 10);
    char prefix[1024]; snprintf(prefix, sizeof prefix, "Payload/%s/", strrchr(app, '/') + 1);
    int r = zipw_add(&z, "Payload/", (const unsigned char *)"", 0) || zipw_add(&z, prefix, (const unsigned char *)"", 0) || zipw_add_tree(&z, prefix, app);
    char meta[4400]; size_t n; snprintf(meta, sizeof meta, "%s/iTunesMetadata.plist", container);
    unsigned char *b = read_file(meta, &n); if (b && !r) r = zipw_add(&z, "iTunesMetadata.plist", b, n); free(b);
    if (fd >= 0) send_status(fd, "ArchivingApplication", 60);
    if (!r && (!type || strcmp(type, "ApplicationOnly"))) {
        const char *data[] = { "Documents", "Library" };
        for (int i = 0; i < 2 && !r; i++) {
            char src[4400], pre[256]; snprintf(src, sizeof src, "%s/%s", container, data[i]); snprintf(pre, sizeof pre, "Container/%s/", data[i]);
            struct stat st; if (!stat(src, &st)) r = zipw_add(&z, pre, (const unsigned char *)"", 0) || zipw_add_tree(&z, pre, src);
        }
    }
    if (zipw_close(&z) || r) { unlink(zipname); return 0xe8000005; }
    if (fd >= 0) send_status(fd, "ArchivingApplication", 90);
    if (!skipuninstall) uninstall(d, id);
    return 0;
}
static CFObj *archive_list(Dev *d) {
    CFObj *r = cf_dict(); char dir[4200]; snprintf(dir, sizeof dir, "%s/ApplicationArchives", d->root);
    DIR *dd = opendir(dir); struct dirent *e;
    while (dd && (e = readdir(dd))) {
        size_t l = strlen(e->d_name); if (l < 5 || strcmp(e->d_name + l - 4, ".zip")) continue;
        char id[1024]; snprintf(id, sizeof id, "%.*s", (int)(l - 4), e->d_name);
        char path[4500]; snprintf(path, sizeof path, "%s/%s", dir, e->d_name);
        CFObj *info = cf_dict(); Zip z;
        if (!zip_open(&z, path)) {
            for (int i = 0; i < z.count; i++) {
                const char *n = z.e[i].name, *s = strchr(n + 8, '/');
                if (strncmp(n, "Payload/", 8) || !s || strcmp(s, "/Info.plist")) continue;
                size_t len; unsigned char *b = zip_extract(&z, &z.e[i], &len); CFObj *pl = b ? plist_parse(b, len) : NULL; free(b);
                if (pl && pl->type == T_DICT) { cf_release(info); info = cf_retain(pl); }
                cf_release(pl); break;
            }
        }
        zip_close(&z);
        cf_dict_take(info, "ArchivePath", cf_str(path + strlen(d->root)));
        cf_dict_take(r, id, info);
    }
    if (dd) closedir(dd);
    return r;
}
static int restore_archive(Dev *d, const char *id) {
    char path[4400]; snprintf(path, sizeof path, "%s/ApplicationArchives/%s.zip", d->root, id);
    struct stat st; if (strchr(id, '/') || stat(path, &st)) return E_NOTFOUND;
    int r = install_package(d, path, NULL, NULL); if (r) return r;
    Zip z; if (zip_open(&z, path)) { zip_close(&z); return E_EXTRACTIONFAILED; }
    for (int i = 0; i < z.count; i++) {
        const char *n = z.e[i].name; if (strncmp(n, "Container/", 10) || strstr(n, "..")) continue;
        char target[4600]; snprintf(target, sizeof target, "%s/Applications/%s/%s", d->root, id, n + 10);
        if (n[strlen(n) - 1] == '/') { mkdirs(target); continue; }
        char *slash = strrchr(target, '/'); *slash = 0; mkdirs(target); *slash = '/';
        size_t len; unsigned char *b = zip_extract(&z, &z.e[i], &len); FILE *f = b ? fopen(target, "wb") : NULL;
        if (f) { fwrite(b, 1, len, f); fclose(f); }
        free(b);
    }
    zip_close(&z);
    return 0;
}

/* ---- the home screen layout (springboard icon state) ----
 * <folder>/Library/SpringBoard/IconState.plist keeps the layout as the phone does: buttonBar (the
 * dock) and iconLists (the pages), each a list of bundle identifiers or folders (displayName,
 * listType, iconLists). getIconState answers it with the installed applications filled in: what
 * the file names and is not installed is left out, what is installed and named nowhere goes on
 * the last page (a new one when that is full). setIconState writes the file from the layout. */
static void icon_state_path(Dev *d, char *out, size_t cap) { snprintf(out, cap, "%s/Library/SpringBoard/IconState.plist", d->root); }
static int icon_page_capacity(Dev *d) {      /* 4 by 4 on a 3.5 inch phone, 4 by 5 on a 4 inch one and on an iPad */
    CFObj *v = value_of(d, NULL, "ProductType"); const char *p = str_of(v); int major = 0, cap = 16;
    if (p && !strncmp(p, "iPad", 4)) cap = 20;
    else if (p && (sscanf(p, "iPhone%d", &major) == 1 || sscanf(p, "iPod%d", &major) == 1) && major >= 5) cap = 20;
    cf_release(v); return cap;
}
static CFObj *icon_entry(CFObj *apps, CFObj *id, CFObj *placed) {   /* NULL: not installed, or placed already */
    const char *s = str_of(id); CFObj *info = s ? cf_dict_get(apps, s) : NULL;
    if (!info || cf_dict_get(placed, s)) return NULL;
    cf_dict_take(placed, s, cf_bool(1));
    const char *name = cf_dict_str(info, "CFBundleDisplayName"), *ver = cf_dict_str(info, "CFBundleVersion");
    if (!name) name = cf_dict_str(info, "CFBundleName");
    CFObj *e = cf_dict();
    cf_dict_take(e, "displayIdentifier", cf_str(s)); cf_dict_take(e, "bundleIdentifier", cf_str(s));
    cf_dict_take(e, "displayName", cf_str(name ? name : s));
    if (ver) cf_dict_take(e, "bundleVersion", cf_str(ver));
    return e;
}
static CFObj *icon_page(CFObj *apps, CFObj *list, CFObj *placed) {
    CFObj *page = cf_array();
    for (CFIndex i = 0; list && list->type == T_ARRAY && i < list->len; i++) {
        CFObj *it = list->items[i], *e = NULL;
        if (it->type == T_DICT) {                                       /* a folder */
            CFObj *lists = cf_dict_get(it, "iconLists"), *items = cf_array();
            for (CFIndex j = 0; lists && lists->type == T_ARRAY && j < lists->len; j++)
                for (CFIndex k = 0; lists->items[j]->type == T_ARRAY && k < lists->items[j]->len; k++) {
                    CFObj *x = icon_entry(apps, lists->items[j]->items[k], placed); if (x) { cf_array_add(items, x); cf_release(x); }
                }
            if (items->len) {
                const char *n = cf_dict_str(it, "displayName"), *t = cf_dict_str(it, "listType"); CFObj *ls = cf_array();
                e = cf_dict(); cf_dict_take(e, "displayName", cf_str(n ? n : "")); cf_dict_take(e, "listType", cf_str(t ? t : "folder"));
                cf_array_add(ls, items); cf_dict_take(e, "iconLists", ls);
            }
            cf_release(items);
        } else e = icon_entry(apps, it, placed);
        if (e) { cf_array_add(page, e); cf_release(e); }
    }
    return page;
}
static int icon_id_cmp(const void *a, const void *b) { return strcmp(*(char *const *)a, *(char *const *)b); }
static CFObj *icon_state(Dev *d) {
    char path[4300]; icon_state_path(d, path, sizeof path);
    CFObj *apps = app_list(d, "User"), *file = plist_read_file(path), *placed = cf_dict(), *state = cf_array();
    if (file && file->type != T_DICT) { cf_release(file); file = NULL; }
    CFObj *page = icon_page(apps, file ? cf_dict_get(file, "buttonBar") : NULL, placed), *lists = file ? cf_dict_get(file, "iconLists") : NULL;
    cf_array_add(state, page); cf_release(page);
    for (CFIndex i = 0; lists && lists->type == T_ARRAY && i < lists->len; i++) {
        page = icon_page(apps, lists->items[i], placed); if (page->len) cf_array_add(state, page); cf_release(page);
    }
    int cap = icon_page_capacity(d); const char **ids = calloc(apps->len + 1, sizeof *ids);
    for (CFIndex i = 0; i < apps->len; i++) ids[i] = apps->keys[i]->str;
    qsort(ids, apps->len, sizeof *ids, icon_id_cmp);
    CFObj *last = state->len > 1 ? state->items[state->len - 1] : NULL;
    for (CFIndex i = 0; i < apps->len; i++) {
        CFObj *id = cf_str(ids[i]), *e = icon_entry(apps, id, placed); cf_release(id);
        if (!e) continue;
        if (!last || last->len >= cap) { last = cf_array(); cf_array_add(state, last); cf_release(last); }
        cf_array_add(last, e); cf_release(e);
    }
    if (state->len < 2) { page = cf_array(); cf_array_add(state, page); cf_release(page); }
    free(ids); cf_release(apps); cf_release(file); cf_release(placed);
    return state;
}
static CFObj *icon_ids(CFObj *page) {        /* a page as the file keeps it: identifiers and folders */
    CFObj *r = cf_array();
    for (CFIndex i = 0; page && page->type == T_ARRAY && i < page->len; i++) {
        CFObj *it = page->items[i], *lists = it->type == T_DICT ? cf_dict_get(it, "iconLists") : NULL;
        if (lists && lists->type == T_ARRAY) {
            CFObj *f = cf_dict(), *ls = cf_array(); const char *n = cf_dict_str(it, "displayName"), *t = cf_dict_str(it, "listType"); CFIndex count = 0;
            cf_dict_take(f, "displayName", cf_str(n ? n : "")); cf_dict_take(f, "listType", cf_str(t ? t : "folder"));
            for (CFIndex j = 0; j < lists->len; j++) { CFObj *l = icon_ids(lists->items[j]); count += l->len; if (l->len) cf_array_add(ls, l); cf_release(l); }
            cf_dict_take(f, "iconLists", ls);
            if (count) cf_array_add(r, f);
            cf_release(f);
        } else if (it->type == T_DICT) {
            const char *id = cf_dict_str(it, "displayIdentifier"); if (!id) id = cf_dict_str(it, "bundleIdentifier");
            if (id) { CFObj *s = cf_str(id); cf_array_add(r, s); cf_release(s); }
        }
    }
    return r;
}
static int set_icon_state(Dev *d, CFObj *state) {
    if (!state || state->type != T_ARRAY) return -1;
    char path[4300], dir[4300]; CFObj *file = cf_dict(), *lists = cf_array();
    cf_dict_take(file, "buttonBar", icon_ids(state->len ? state->items[0] : NULL));
    for (CFIndex i = 1; i < state->len; i++) { CFObj *p = icon_ids(state->items[i]); if (p->len) cf_array_add(lists, p); cf_release(p); }
    cf_dict_take(file, "iconLists", lists);
    snprintf(dir, sizeof dir, "%s/Library/SpringBoard", d->root); icon_state_path(d, path, sizeof path);
    int r = mkdirs(dir) ? -1 : plist_write_file(file, path);
    cf_release(file);
    return r;
}

static void *serve(void *arg) {
    Job j = *(Job *)arg; free(arg); int fd = j.fd, peer = j.peer; Dev *d = j.dev; int kind = j.kind;
    CFObj *m;
    if (kind == S_SYNC) sync_serve(peer, d->root);    /* sync.c */
    else if (kind == S_SCREENSHOT) screenshot_serve(peer, d->root);    /* screenshot.c */
    else while ((m = recv_plist(peer))) {
        const char *cmd = cf_dict_str(m, "Command"); if (!cmd) cmd = cf_dict_str(m, "command");
        const char *id = cf_dict_str(m, "ApplicationIdentifier"); if (!id) id = cf_dict_str(m, "Identifier");
        CFObj *opts = cf_dict_get(m, "ClientOptions");
        if (!cmd) send_error(peer, "MissingCommand");
        else if (kind == S_HOUSEARREST) {
            char container[4200]; struct stat st;
            snprintf(container, sizeof container, "%s/Applications/%s", d->root, id ? id : "");
            if ((strcmp(cmd, "VendDocuments") && strcmp(cmd, "VendContainer")) || !id || strchr(id, '/') || stat(container, &st)) send_error(peer, "ApplicationLookupFailed");
            else {
                pthread_mutex_lock(&lock); if (svcs[fd].used && svcs[fd].peer == peer) { snprintf(svcs[fd].root, sizeof svcs[fd].root, "%s", container); svcs[fd].kind = S_AFC; } pthread_mutex_unlock(&lock);
                send_status(peer, "Complete", -1); cf_release(m); break;    /* from here on the connection is AFC */
            }
        } else if (kind == S_INSTALL) {
            int r = -1;
            if (!strcmp(cmd, "Browse") || !strcmp(cmd, "Lookup")) {
                CFObj *list = app_list(d, opts ? cf_dict_str(opts, "ApplicationType") : NULL), *msg = cf_dict();
                if (!strcmp(cmd, "Lookup")) cf_dict_set(msg, "LookupResult", list);
                else {
                    CFObj *arr = cf_array(); for (CFIndex i = 0; i < list->len; i++) cf_array_add(arr, list->items[i]);
                    cf_dict_take(msg, "CurrentList", arr); cf_dict_take(msg, "CurrentAmount", cf_int(list->len));
                    cf_dict_take(msg, "CurrentIndex", cf_int(0)); cf_dict_take(msg, "Status", cf_str("BrowsingApplications"));
                }
                send_plist(peer, msg); cf_release(msg); cf_release(list); r = 0;
            } else if (!strcmp(cmd, "LookupArchives")) {
                CFObj *list = archive_list(d), *msg = cf_dict(); cf_dict_take(msg, "LookupResult", list);
                send_plist(peer, msg); cf_release(msg); r = 0;
            } else if (!id) r = E_INVALIDARG;
            else if (!strcmp(cmd, "Archive")) {
                CFObj *skip = opts ? cf_dict_get(opts, "SkipUninstall") : NULL;
                r = archive(d, id, opts ? cf_dict_str(opts, "ArchiveType") : NULL, skip && skip->ival, peer);
            }
            else if (!strcmp(cmd, "RemoveArchive")) { char p[4400]; snprintf(p, sizeof p, "%s/ApplicationArchives/%s.zip", d->root, id); r = strchr(id, '/') || unlink(p) ? E_NOTFOUND : 0; }
            else if (!strcmp(cmd, "RestoreArchive")) r = restore_archive(d, id);
            else if (!strcmp(cmd, "Uninstall")) r = uninstall(d, id);
            else { send_error(peer, "UnknownCommand"); cf_release(m); continue; }
            if (r == 0) send_status(peer, "Complete", 100);
            else send_error(peer, r == E_NOTFOUND ? "APIInternalError" : "APIInternalError");
        } else if (kind == S_SPRINGBOARD) {
            CFObj *msg = cf_dict(); const char *bid = cf_dict_str(m, "bundleId");
            if (!strcmp(cmd, "getIconPNGData") && bid) {
                CFObj *info = app_info(d, bid); char path[4600]; size_t n = 0; unsigned char *b = NULL;
                const char *icon = cf_dict_str(info, "CFBundleIconFile");
                if (info) {
                    const char *rel = cf_dict_str(info, "Path");
                    const char *names[] = { icon, "Icon.png", "Icon@2x.png", "AppIcon60x60@2x.png" };
                    for (int i = 0; i < 4 && !b; i++) if (names[i]) { snprintf(path, sizeof path, "%s%s/%s", d->root, rel, names[i]); b = read_file(path, &n); }
                }
                cf_dict_take(msg, "pngData", cf_data(b ? b : (unsigned char *)"", b ? n : 0)); free(b); cf_release(info);
            } else if (!strcmp(cmd, "getHomeScreenWallpaperPNGData")) {
                char path[4300]; size_t n = 0; snprintf(path, sizeof path, "%s.wallpaper.png", d->root);
                unsigned char *b = read_file(path, &n); cf_dict_take(msg, "pngData", cf_data(b ? b : (unsigned char *)"", b ? n : 0)); free(b);
            } else if (!strcmp(cmd, "getIconState")) { cf_release(msg); msg = icon_state(d); }
            else if (!strcmp(cmd, "setIconState")) { set_icon_state(d, cf_dict_get(m, "iconState")); cf_release(msg); msg = NULL; }   /* no answer, as on the phone */
            else cf_dict_take(msg, "Error", cf_str("UnknownCommand"));
            if (msg) send_plist(peer, msg);
            cf_release(msg);
        }
        cf_release(m);
    }
    /* peer stays open until the thread that reads it is done, so its number is not handed to a new connection under it */
    pthread_mutex_lock(&lock);
    int closed = !svcs[fd].used || svcs[fd].peer != peer; if (!closed) svcs[fd].served = 0;
    pthread_mutex_unlock(&lock);
    if (closed) close(peer);
    return NULL;
}

EXPORT int AMDeviceStartService(void *dev, CFTypeRef name, int *handle, void *unknown) {
    Dev *d = dev_of(dev); if (!d || !dev_present(d)) return E_NOTCONNECTED;
    const char *n = str_of(name); int kind = 0;
    if (!n) return E_INVALIDARG;
    if (!strcmp(n, "com.apple.afc")) kind = S_AFC;
    else if (!strcmp(n, "com.apple.mobile.house_arrest")) kind = S_HOUSEARREST;
    else if (!strcmp(n, "com.apple.mobile.installation_proxy")) kind = S_INSTALL;
    else if (!strcmp(n, "com.apple.springboardservices")) kind = S_SPRINGBOARD;
    else if (!strcmp(n, "com.apple.mobilesync")) kind = S_SYNC;
    else if (!strcmp(n, "com.apple.mobile.screenshotr")) kind = S_SCREENSHOT;
    else return E_INVALIDSERVICE;       /* no other service runs on this phone (and it is not jailbroken: no afc2) */
    int sv[2]; if (socketpair(AF_UNIX, SOCK_STREAM, 0, sv) || sv[0] >= 1024) return 0xe8000032;
    pthread_mutex_lock(&lock);
    Svc *s = &svcs[sv[0]]; memset(s, 0, sizeof *s); s->used = 1; s->kind = kind; s->peer = sv[1]; s->dev = d; s->served = kind != S_AFC;
    snprintf(s->root, sizeof s->root, "%s", d->root);
    pthread_mutex_unlock(&lock);
    if (kind != S_AFC) { Job *j = malloc(sizeof *j); j->fd = sv[0]; j->peer = sv[1]; j->kind = kind; j->dev = d; pthread_t th; pthread_create(&th, NULL, serve, j); pthread_detach(th); }
    *handle = sv[0];
    return 0;
}
typedef struct { uint32_t magic; int fd; } SvcConn;
EXPORT int AMDeviceSecureStartService(void *dev, CFTypeRef name, void *options, SvcConn **conn) {
    int fd = -1, r = AMDeviceStartService(dev, name, &fd, NULL); if (r) return r;
    *conn = calloc(1, sizeof(SvcConn)); (*conn)->magic = 0x57534356; (*conn)->fd = fd; return 0;
}
EXPORT int AMDServiceConnectionGetSocket(SvcConn *c) { return c && c->magic == 0x57534356 ? c->fd : -1; }
EXPORT int AMDServiceConnectionGetSecureIOContext(SvcConn *c) { return 0; }
EXPORT int AMDServiceConnectionSend(int fd, const void *b, int n) { return (int)send(fd, b, n, MSG_NOSIGNAL); }
EXPORT int AMDServiceConnectionReceive(int fd, void *b, int n) { return (int)recv(fd, b, n, 0); }

/* Ws2_32 */
EXPORT int closesocket(int fd) {
    pthread_mutex_lock(&lock);
    Svc *s = svc_of(fd); int peer = s ? s->peer : -1, served = s && s->served; if (s) s->used = 0;
    if (peer >= 0) shutdown(peer, SHUT_RDWR);
    pthread_mutex_unlock(&lock);
    int r = close(fd); if (peer >= 0 && !served) close(peer); return r;
}
EXPORT int ws_send(int fd, const void *b, int n, int flags) { return (int)send(fd, b, n, MSG_NOSIGNAL); }
EXPORT int ws_recv(int fd, void *b, int n, int flags) { return (int)recv(fd, b, n, MSG_WAITALL); }
EXPORT uint32_t ws_htonl(uint32_t v) { return htonl(v); }
EXPORT uint32_t ws_ntohl(uint32_t v) { return ntohl(v); }

/* installation through the installation service */
EXPORT int AMDeviceTransferApplication(intptr_t afcfd, CFTypeRef path, CFTypeRef options, StatusCb cb, void *ctx) {
    Svc *s = svc_of((int)afcfd); const char *src = str_of(path);
    if (!s || !src) return E_INVALIDARG;
    if (!dev_present(s->dev)) return E_NOTCONNECTED;
    const char *base = strrchr(src, '/'); base = base ? base + 1 : src;
    char dir[4200], target[4400]; snprintf(dir, sizeof dir, "%s/PublicStaging", s->dev->root); mkdirs(dir);
    snprintf(target, sizeof target, "%s/%s", dir, base);
    FILE *in = fopen(src, "rb"), *out = in ? fopen(target, "wb") : NULL;
    if (!out) { if (in) fclose(in); return E_NOTFOUND; }
    fseek(in, 0, SEEK_END); long total = ftell(in), done = 0; fseek(in, 0, SEEK_SET);
    char buf[65536]; size_t k;
    while ((k = fread(buf, 1, sizeof buf, in)) > 0) { fwrite(buf, 1, k, out); done += k; report(cb, ctx, "CopyingFile", total ? (int)(done * 100 / total) : 100); }
    fclose(in); fclose(out);
    return 0;
}
EXPORT int AMDeviceInstallApplication(int fd, CFTypeRef path, CFTypeRef options, StatusCb cb, void *ctx) {
    Svc *s = svc_of(fd); const char *p = str_of(path);
    if (!s || !p) return E_INVALIDARG;
    if (!dev_present(s->dev)) return E_NOTCONNECTED;
    char pkg[4400]; struct stat st;
    snprintf(pkg, sizeof pkg, "%s/%s", s->dev->root, p[0] == '/' ? p + 1 : p);
    if (stat(pkg, &st)) snprintf(pkg, sizeof pkg, "%s", p);
    if (stat(pkg, &st)) return E_NOTFOUND;
    int r = install_package(s->dev, pkg, cb, ctx);
    char staging[4200]; snprintf(staging, sizeof staging, "%s/PublicStaging/", s->dev->root);
    if (!strncmp(pkg, staging, strlen(staging))) unlink(pkg);
    if (!r) report(cb, ctx, "Complete", 100);
    return r;
}
EXPORT int AMDeviceUninstallApplication(int fd, CFTypeRef id, CFTypeRef options, StatusCb cb, void *ctx) {
    Svc *s = svc_of(fd); if (!s || !str_of(id)) return E_INVALIDARG;
    if (!dev_present(s->dev)) return E_NOTCONNECTED;
    report(cb, ctx, "RemovingApplication", 50);
    int r = uninstall(s->dev, id->str);
    if (!r) report(cb, ctx, "Complete", 100);
    return r;
}
EXPORT int AMDeviceLookupApplications(void *dev, CFTypeRef options, CFTypeRef *result) {
    Dev *d = dev_of(dev); if (!d || !dev_present(d)) return E_NOTCONNECTED;
    *result = app_list(d, options && options->type == T_DICT ? cf_dict_str(options, "ApplicationType") : NULL);
    return 0;
}

/* ---- AFC over a service connection ---- */
#define AFC_NOTFOUND 8
#define AFC_ISDIR 9
#define AFC_PERM 10
#define AFC_INVALIDARG 7
#define AFC_EXISTS 16
#define AFC_IO 20
typedef struct { uint32_t magic; int fd; char root[4096]; } Afc;
#define AFC_MAGIC 0x57414643
static Afc *afc_of(void *p) { Afc *a = p; return a && a->magic == AFC_MAGIC ? a : NULL; }
static int afc_path(Afc *a, const char *p, char *out, size_t cap) {
    if (!a || !p) return AFC_INVALIDARG;
    Svc *s = svc_of(a->fd); if (!s || !dev_present(s->dev)) return 11;   /* service not connected */
    char clean[4096]; size_t k = 0; const char *q = p;
    while (*q) {                      /* collapse "." and refuse ".." so that nothing leaves the root */
        while (*q == '/') q++;
        const char *e = q; while (*e && *e != '/') e++;
        size_t l = e - q;
        if (l == 2 && !strncmp(q, "..", 2)) return AFC_PERM;
        if (l && !(l == 1 && *q == '.')) { if (k + l + 2 >= sizeof clean) return AFC_INVALIDARG; clean[k++] = '/'; memcpy(clean + k, q, l); k += l; }
        q = e;
    }
    clean[k] = 0;
    snprintf(out, cap, "%s%s", a->root, clean);
    return 0;
}
static int afc_err(void) { return errno == ENOENT || errno == ENOTDIR ? AFC_NOTFOUND : errno == EISDIR ? AFC_ISDIR : errno == EEXIST ? AFC_EXISTS : errno == EACCES || errno == EPERM ? AFC_PERM : errno == ENOTEMPTY ? AFC_PERM : AFC_IO; }
EXPORT int AFCConnectionOpen(int fd, uint32_t timeout, Afc **conn) {
    Svc *s = svc_of(fd); if (!s || s->kind != S_AFC) return AFC_INVALIDARG;
    Afc *a = calloc(1, sizeof(Afc)); a->magic = AFC_MAGIC; a->fd = fd; snprintf(a->root, sizeof a->root, "%s", s->root);
    *conn = a; return 0;
}
EXPORT int AFCConnectionClose(void *c) { Afc *a = afc_of(c); if (!a) return AFC_INVALIDARG; a->magic = 0; free(a); return 0; }
EXPORT int AFCConnectionSetSecureContext(void *c, void *ctx) { return 0; }
typedef struct { char **k, **v; int n, i; } KV;
static KV *kv_new(void) { return calloc(1, sizeof(KV)); }
static void kv_add(KV *kv, const char *k, const char *v) {
    kv->k = realloc(kv->k, (kv->n + 1) * sizeof(char *)); kv->v = realloc(kv->v, (kv->n + 1) * sizeof(char *));
    kv->k[kv->n] = strdup(k); kv->v[kv->n] = strdup(v); kv->n++;
}
EXPORT int AFCKeyValueRead(KV *kv, char **k, char **v) {
    if (!kv) return AFC_INVALIDARG;
    if (kv->i >= kv->n) { *k = NULL; *v = NULL; return 0; }
    *k = kv->k[kv->i]; *v = kv->v[kv->i]; kv->i++; return 0;
}
EXPORT int AFCKeyValueClose(KV *kv) {
    if (!kv) return AFC_INVALIDARG;
    for (int i = 0; i < kv->n; i++) { free(kv->k[i]); free(kv->v[i]); }
    free(kv->k); free(kv->v); free(kv); return 0;
}
static KV *file_info(const char *path, int *err) {
    struct stat st; if (lstat(path, &st)) { *err = afc_err(); return NULL; }
    KV *kv = kv_new(); char t[64];
    snprintf(t, sizeof t, "%lld", (long long)st.st_size); kv_add(kv, "st_size", t);
    snprintf(t, sizeof t, "%lld", (long long)st.st_blocks); kv_add(kv, "st_blocks", t);
    snprintf(t, sizeof t, "%lld", (long long)st.st_nlink); kv_add(kv, "st_nlink", t);
    kv_add(kv, "st_ifmt", S_ISDIR(st.st_mode) ? "S_IFDIR" : S_ISLNK(st.st_mode) ? "S_IFLNK" : "S_IFREG");
    snprintf(t, sizeof t, "%lld", (long long)st.st_mtim.tv_sec * 1000000000LL + st.st_mtim.tv_nsec); kv_add(kv, "st_mtime", t);
    snprintf(t, sizeof t, "%lld", (long long)st.st_ctim.tv_sec * 1000000000LL + st.st_ctim.tv_nsec); kv_add(kv, "st_birthtime", t);
    if (S_ISLNK(st.st_mode)) { char l[4096]; ssize_t n = readlink(path, l, sizeof l - 1); if (n >= 0) { l[n] = 0; kv_add(kv, "LinkTarget", l); } }
    *err = 0; return kv;
}
EXPORT int AFCFileInfoOpen(void *c, const char *p, KV **info) {
    char path[8200]; int r = afc_path(afc_of(c), p, path, sizeof path); if (r) return r;
    *info = file_info(path, &r); return r;
}
EXPORT int AFCGetFileInfo(void *c, const char *p, char **buffer, uint32_t *len) {
    char path[8200]; int r = afc_path(afc_of(c), p, path, sizeof path); if (r) return r;
    KV *kv = file_info(path, &r); if (!kv) return r;
    size_t n = 0; for (int i = 0; i < kv->n; i++) n += strlen(kv->k[i]) + strlen(kv->v[i]) + 2;
    char *b = malloc(n + 1), *q = b;
    for (int i = 0; i < kv->n; i++) { strcpy(q, kv->k[i]); q += strlen(q) + 1; strcpy(q, kv->v[i]); q += strlen(q) + 1; }
    AFCKeyValueClose(kv); *buffer = b; *len = (uint32_t)n; return 0;
}
EXPORT int AFCDeviceInfoOpen(void *c, KV **info) {
    Afc *a = afc_of(c); if (!a) return AFC_INVALIDARG;
    Svc *s = svc_of(a->fd); if (!s) return 11;
    struct statvfs vfs; if (statvfs(a->root, &vfs)) return AFC_IO;
    KV *kv = kv_new(); char t[64]; CFObj *pt = value_of(s->dev, NULL, "ProductType");
    kv_add(kv, "Model", pt && pt->type == T_STRING ? pt->str : ""); cf_release(pt);
    CFObj *du_ = value_of(s->dev, "com.apple.disk_usage", NULL);
    CFObj *tot = cf_dict_get(du_, "TotalDataCapacity"), *av = cf_dict_get(du_, "TotalDataAvailable");
    snprintf(t, sizeof t, "%lld", (long long)(tot ? tot->ival : 0)); kv_add(kv, "FSTotalBytes", t);
    snprintf(t, sizeof t, "%lld", (long long)(av ? av->ival : 0)); kv_add(kv, "FSFreeBytes", t);
    snprintf(t, sizeof t, "%lu", (unsigned long)vfs.f_bsize); kv_add(kv, "FSBlockSize", t);
    cf_release(du_);
    *info = kv; return 0;
}
typedef struct { DIR *d; char name[1024]; } ADir;
EXPORT int AFCDirectoryOpen(void *c, const char *p, ADir **dir) {
    char path[8200]; int r = afc_path(afc_of(c), p, path, sizeof path); if (r) return r;
    DIR *d = opendir(path); if (!d) return afc_err();
    *dir = calloc(1, sizeof(ADir)); (*dir)->d = d; return 0;
}
EXPORT int AFCDirectoryRead(void *c, ADir *dir, char **entry) {
    if (!dir) return AFC_INVALIDARG;
    struct dirent *e = readdir(dir->d);
    if (!e) { *entry = NULL; return 0; }
    snprintf(dir->name, sizeof dir->name, "%s", e->d_name); *entry = dir->name; return 0;
}
EXPORT int AFCDirectoryClose(void *c, ADir *dir) { if (!dir) return AFC_INVALIDARG; closedir(dir->d); free(dir); return 0; }
EXPORT int AFCDirectoryCreate(void *c, const char *p) {
    char path[8200]; int r = afc_path(afc_of(c), p, path, sizeof path); if (r) return r;
    return mkdirs(path) ? afc_err() : 0;
}
EXPORT int AFCRemovePath(void *c, const char *p) {
    char path[8200]; int r = afc_path(afc_of(c), p, path, sizeof path); if (r) return r;
    struct stat st; if (lstat(path, &st)) return afc_err();
    if (!strcmp(path, afc_of(c)->root)) return AFC_PERM;
    return (S_ISDIR(st.st_mode) ? rmdir(path) : unlink(path)) ? afc_err() : 0;
}
EXPORT int AFCRenamePath(void *c, const char *from, const char *to) {
    char a[8200], b[8200]; int r = afc_path(afc_of(c), from, a, sizeof a); if (r) return r;
    if ((r = afc_path(afc_of(c), to, b, sizeof b))) return r;
    return rename(a, b) ? afc_err() : 0;
}
/* file handles: index+1 into a table of open files */
static FILE *files[1024];
static FILE *file_of(int64_t h) { return h > 0 && h <= 1024 ? files[h - 1] : NULL; }
EXPORT int AFCFileRefOpen(void *c, const char *p, int mode, int unknown, int64_t *handle) {
    char path[8200]; int r = afc_path(afc_of(c), p, path, sizeof path); if (r) return r;
    static const char *modes[] = { NULL, "rb", "r+b", "w+b", "w+b", "ab", "a+b" };
    if (mode < 1 || mode > 6) return AFC_INVALIDARG;
    struct stat st; if (!stat(path, &st) && S_ISDIR(st.st_mode)) return AFC_ISDIR;
    FILE *f = fopen(path, modes[mode]); if (!f) return afc_err();
    pthread_mutex_lock(&lock);
    int i = 0; while (i < 1024 && files[i]) i++;
    if (i < 1024) files[i] = f;
    pthread_mutex_unlock(&lock);
    if (i == 1024) { fclose(f); return 3; }
    *handle = i + 1; return 0;
}
EXPORT int AFCFileRefClose(void *c, int64_t h) {
    FILE *f = file_of(h); if (!f) return AFC_INVALIDARG;
    files[h - 1] = NULL; return fclose(f) ? AFC_IO : 0;
}
EXPORT int AFCFileRefRead(void *c, int64_t h, unsigned char *buf, uint32_t *len) {
    FILE *f = file_of(h); if (!f) return AFC_INVALIDARG;
    size_t n = fread(buf, 1, *len, f); *len = (uint32_t)n; return ferror(f) ? AFC_IO : 0;
}
EXPORT int AFCFileRefWrite(void *c, int64_t h, const unsigned char *buf, uint32_t len) {
    FILE *f = file_of(h); if (!f) return AFC_INVALIDARG;
    return fwrite(buf, 1, len, f) == len ? 0 : AFC_IO;
}
EXPORT int AFCFileRefSeek(void *c, int64_t h, int64_t off, uint32_t whence) {
    FILE *f = file_of(h); if (!f) return AFC_INVALIDARG;
    return fseeko(f, off, whence) ? AFC_IO : 0;
}
EXPORT int AFCFileRefTell(void *c, int64_t h, int64_t *pos) { FILE *f = file_of(h); if (!f) return AFC_INVALIDARG; *pos = ftello(f); return 0; }
EXPORT int AFCFileRefSetFileSize(void *c, int64_t h, uint32_t size) { FILE *f = file_of(h); if (!f) return AFC_INVALIDARG; fflush(f); return ftruncate(fileno(f), size) ? AFC_IO : 0; }
EXPORT int AFCFileRefLock(void *c, int64_t h) { FILE *f = file_of(h); if (!f) return AFC_INVALIDARG; return flock(fileno(f), LOCK_EX) ? AFC_IO : 0; }
EXPORT int AFCFileRefUnlock(void *c, int64_t h) { FILE *f = file_of(h); if (!f) return AFC_INVALIDARG; return flock(fileno(f), LOCK_UN) ? AFC_IO : 0; }
EXPORT int AFCFlushData(void *c, int64_t h) { FILE *f = file_of(h); if (!f) return AFC_INVALIDARG; return fflush(f) ? AFC_IO : 0; }
