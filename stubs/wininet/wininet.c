/*
 * Stands in for wininet.dll, Windows' Internet library, of which the program uses the cookie
 * store: InternetSetCookie, InternetGetCookie and InternetSetOption (CookieApi). Mono finds this
 * library as libwininet.so beside the program (see README.md).
 *
 * The store is a file, <data>/Welmero/Cookies.txt (<data> is $XDG_DATA_HOME, else
 * ~/.local/share), one cookie a line: host, name, value and expiry (seconds since 1970, 0 for a
 * session cookie), separated by tabs. A cookie belongs to the host of the address it was set for
 * (or to the domain its "domain=" attribute names) and is handed to that host and its
 * subdomains; an expiry in the past removes it.
 */
#define _GNU_SOURCE
#include <ctype.h>
#include <errno.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>

#define API __attribute__((visibility("default")))
#define MAXC 512

typedef struct { char host[256], name[256], value[2048]; long long expires; } Cookie;

static Cookie jar[MAXC];
static int count;

static void store_path(char *path, size_t size, int make)
{
    const char *data = getenv("XDG_DATA_HOME");
    char base[1024];
    if (data && *data) snprintf(base, sizeof base, "%s", data);
    else snprintf(base, sizeof base, "%s/.local/share", getenv("HOME") ? getenv("HOME") : ".");
    if (make) {
        mkdir(base, 0755);
        char dir[1100]; snprintf(dir, sizeof dir, "%s/Welmero", base); mkdir(dir, 0755);
    }
    snprintf(path, size, "%s/Welmero/Cookies.txt", base);
}

static void load(void)
{
    char path[1200], line[3000];
    store_path(path, sizeof path, 0);
    count = 0;
    FILE *f = fopen(path, "r");
    if (!f) return;
    long long now = (long long)time(NULL);
    while (count < MAXC && fgets(line, sizeof line, f)) {
        Cookie c; memset(&c, 0, sizeof c);
        char *p = strtok(line, "\t\n"); if (!p) continue; snprintf(c.host, sizeof c.host, "%s", p);
        p = strtok(NULL, "\t\n"); if (!p) continue; snprintf(c.name, sizeof c.name, "%s", p);
        p = strtok(NULL, "\t\n"); snprintf(c.value, sizeof c.value, "%s", p ? p : "");
        p = strtok(NULL, "\t\n"); c.expires = p ? atoll(p) : 0;
        if (c.expires && c.expires < now) continue;
        jar[count++] = c;
    }
    fclose(f);
}

static int save(void)
{
    char path[1200];
    store_path(path, sizeof path, 1);
    FILE *f = fopen(path, "w");
    if (!f) return 0;
    for (int i = 0; i < count; i++)
        fprintf(f, "%s\t%s\t%s\t%lld\n", jar[i].host, jar[i].name, jar[i].value, jar[i].expires);
    fclose(f);
    return 1;
}

/* The host of an address, lower case, without a leading "www." or a port. */
static void url_host(const char *url, char *host, size_t size)
{
    const char *p = strstr(url ? url : "", "://");
    p = p ? p + 3 : (url ? url : "");
    size_t n = 0;
    while (p[n] && p[n] != '/' && p[n] != ':' && p[n] != '?' && n + 1 < size) { host[n] = (char)tolower((unsigned char)p[n]); n++; }
    host[n] = 0;
    if (!strncmp(host, "www.", 4)) memmove(host, host + 4, strlen(host + 4) + 1);
}

static int host_matches(const char *host, const char *domain)
{
    size_t h = strlen(host), d = strlen(domain);
    if (h == d) return !strcmp(host, domain);
    return h > d && !strcmp(host + h - d, domain) && host[h - d - 1] == '.';
}

static char *trim(char *s)
{
    while (isspace((unsigned char)*s)) s++;
    char *e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* "value; expires=...; domain=...; path=..." (or "name=value; ..." when no name is given). */
API int InternetSetCookie(const char *url, const char *name, const char *data)
{
    char buf[4096], host[256];
    Cookie c; memset(&c, 0, sizeof c);
    snprintf(buf, sizeof buf, "%s", data ? data : "");
    url_host(url, host, sizeof host);
    snprintf(c.host, sizeof c.host, "%s", host);
    char *save_ptr = NULL, *part = strtok_r(buf, ";", &save_ptr);
    char *first = part ? trim(part) : (char *)"";
    if (name && *name) {
        snprintf(c.name, sizeof c.name, "%s", name);
        snprintf(c.value, sizeof c.value, "%s", first);
    } else {
        char *eq = strchr(first, '=');
        if (!eq) return 0;
        *eq = 0;
        snprintf(c.name, sizeof c.name, "%s", trim(first));
        snprintf(c.value, sizeof c.value, "%s", trim(eq + 1));
    }
    if (!c.name[0]) return 0;
    while ((part = strtok_r(NULL, ";", &save_ptr))) {
        char *a = trim(part);
        if (!strncasecmp(a, "expires=", 8)) {
            struct tm tm; memset(&tm, 0, sizeof tm);
            if (strptime(a + 8, "%a, %d %b %Y %H:%M:%S", &tm)) c.expires = (long long)timegm(&tm);
        } else if (!strncasecmp(a, "domain=", 7)) {
            char *d = trim(a + 7);
            while (*d == '.') d++;
            if (*d && host_matches(host, d)) snprintf(c.host, sizeof c.host, "%s", d);
        }
    }
    load();
    for (int i = 0; i < count; i++)
        if (!strcmp(jar[i].host, c.host) && !strcmp(jar[i].name, c.name)) { jar[i] = jar[--count]; break; }
    if (!(c.expires && c.expires < (long long)time(NULL)) && count < MAXC)
        jar[count++] = c;
    return save();
}

API int InternetSetCookieA(const char *url, const char *name, const char *data) { return InternetSetCookie(url, name, data); }

/* "name=value; name=value" of the cookies the address's host gets (only the named one when a name is given). */
API int InternetGetCookie(const char *url, const char *name, char *data, int *size)
{
    char host[256], out[8192] = "";
    url_host(url, host, sizeof host);
    load();
    for (int i = 0; i < count; i++) {
        if (!host_matches(host, jar[i].host)) continue;
        if (name && *name && strcmp(name, jar[i].name)) continue;
        size_t used = strlen(out);
        snprintf(out + used, sizeof out - used, "%s%s=%s", used ? "; " : "", jar[i].name, jar[i].value);
    }
    if (!out[0]) { errno = ENOENT; return 0; }
    int need = (int)strlen(out) + 1;
    if (!size) return 0;
    if (!data || *size < need) { *size = need; return 0; }
    memcpy(data, out, (size_t)need);
    *size = need - 1;
    return 1;
}

API int InternetGetCookieA(const char *url, const char *name, char *data, int *size) { return InternetGetCookie(url, name, data, size); }

/*
 * Options of the library: the store is written at every change, so the options that ask the
 * library to take up changed settings or to refresh its cookies (INTERNET_OPTION_SETTINGS_CHANGED,
 * INTERNET_OPTION_REFRESH, INTERNET_OPTION_END_BROWSER_SESSION) read it anew; others are refused.
 */
API int InternetSetOption(void *handle, unsigned int option, void *buffer, unsigned int length)
{
    (void)handle; (void)buffer; (void)length;
    if (option == 37 || option == 39 || option == 42) { load(); return 1; }
    return 0;
}

API int InternetSetOptionA(void *handle, unsigned int option, void *buffer, unsigned int length) { return InternetSetOption(handle, option, buffer, length); }
