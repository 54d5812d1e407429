/*
 * Device stand-in (see README.md beside this file): shared declarations of the
 * stand-in for iTunesMobileDevice.dll, AirTrafficHost.dll, CoreFoundation.dll and the
 * Ws2_32.dll socket calls that go with them.
 */
#ifndef WDEV_H
#define WDEV_H
#define _GNU_SOURCE
#include <time.h>
#include <stdint.h>
#include <stdio.h>
#include <stddef.h>
#include <pthread.h>

#define EXPORT __attribute__((visibility("default")))

typedef long CFIndex;
typedef unsigned long CFTypeID;
typedef struct { CFIndex location; CFIndex length; } CFRange;

enum { T_STRING = 7, T_NUMBER = 22, T_BOOLEAN = 21, T_DATA = 20, T_ARRAY = 19, T_DICT = 18, T_DATE = 42 };

typedef struct CFObj {
    int type;
    int refs;
    int isconst;
    char *str;              /* T_STRING: UTF-8 */
    int64_t ival;           /* T_NUMBER (integer), T_BOOLEAN */
    double dval;            /* T_NUMBER (real), T_DATE (seconds since 2001) */
    int isreal;
    unsigned char *bytes;   /* T_DATA */
    CFIndex len;            /* T_DATA length, T_ARRAY/T_DICT count */
    CFIndex cap;
    struct CFObj **items;   /* T_ARRAY values, T_DICT values */
    struct CFObj **keys;    /* T_DICT keys */
} CFObj;
typedef CFObj *CFTypeRef;

/* cf.c */
CFObj *cf_str(const char *s);
CFObj *cf_strn(const char *s, size_t n);
CFObj *cf_int(int64_t v);
CFObj *cf_real(double v);
CFObj *cf_bool(int v);
CFObj *cf_data(const void *b, size_t n);
CFObj *cf_array(void);
CFObj *cf_dict(void);
void cf_array_add(CFObj *a, CFObj *v);        /* retains v */
void cf_dict_set(CFObj *d, const char *key, CFObj *v);   /* retains v */
void cf_dict_take(CFObj *d, const char *key, CFObj *v);  /* takes the reference */
CFObj *cf_dict_get(CFObj *d, const char *key);
void cf_dict_remove(CFObj *d, const char *key);
const char *cf_dict_str(CFObj *d, const char *key);
CFObj *cf_retain(CFObj *o);
void cf_release(CFObj *o);
CFObj *cf_copy(CFObj *o);
CFObj *plist_parse(const unsigned char *buf, size_t n);   /* XML or binary */
char *plist_xml(CFObj *o, size_t *outlen);                /* malloc'd XML text */
CFObj *plist_read_file(const char *path);
int plist_write_file(CFObj *o, const char *path);
unsigned char *read_file(const char *path, size_t *n);

/* zip.c */
typedef struct { char *name; int method; uint32_t crc; uint64_t csize, usize, offset; } ZipEntry;
typedef struct { unsigned char *buf; size_t n; ZipEntry *e; int count; } Zip;
int zip_open(Zip *z, const char *path);
void zip_close(Zip *z);
unsigned char *zip_extract(Zip *z, ZipEntry *e, size_t *n);
typedef struct { FILE *f; struct ZCent { char *name; uint32_t crc; uint64_t size, offset; } *c; int count, cap; } ZipOut;
int zipw_open(ZipOut *z, const char *path);
int zipw_add(ZipOut *z, const char *name, const unsigned char *data, size_t n);
int zipw_add_tree(ZipOut *z, const char *prefix, const char *dir);
int zipw_close(ZipOut *z);
/* sync.c */
void sync_serve(int fd, const char *root);
/* screenshot.c */
void screenshot_serve(int fd, const char *root);
#endif
