/* Stand-in for Microsoft's Access ODBC driver (which can't be had here).
 * A tiny ODBC driver registered as "Microsoft Access Driver (*.mdb)" in the project's odbcinst.ini.
 * It defines only the ANSI SQLDriverConnect: it rewrites the Access key Dbq= to the SQLite driver's
 * Database=, maps \ to / in that path, re-encodes the Latin-1 bytes unixODBC hands over to UTF-8,
 * appends NoCreat=1 (a missing file is an error, as with Access) and calls the SQLite ODBC driver's
 * SQLDriverConnect. Every other SQL* function resolves in libsqlite3odbc.so, which it is linked to.
 * SQLPrepare and SQLExecDirect accept, as Access did, a number run into the next keyword
 * ("SettingGroup = 1OR ObjOid = ..."): a space is put between them (outside quoted text) before the
 * SQLite driver's function is called.
 * No ...W function is defined: unixODBC then maps Mono's SQLDriverConnectW (and the other W calls)
 * onto these.
 * Built by stubs/install.d/20-odbc.sh with gcc. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <string.h>
#include <strings.h>
#include <stdlib.h>
#include <ctype.h>

typedef short SQLRETURN;
typedef SQLRETURN (*connect_fn)(void *, void *, unsigned char *, short, unsigned char *, short, short *, unsigned short);

SQLRETURN SQLDriverConnect(void *dbc, void *hwnd, unsigned char *in, short inLen,
                           unsigned char *out, short outMax, short *outLen, unsigned short completion)
{
    connect_fn next = (connect_fn)dlsym(RTLD_NEXT, "SQLDriverConnect");
    size_t n = inLen < 0 ? strlen((char *)in) : (size_t)inLen;
    unsigned char *s = malloc(2 * n + 32), *d = s;
    int inPath = 0;
    for (size_t i = 0; i < n; i++) {
        unsigned char c = in[i];
        int keyStart = i == 0 || in[i - 1] == ';';
        if (keyStart && n - i >= 4 && strncasecmp((char *)in + i, "Dbq=", 4) == 0) {
            memcpy(d, "Database=", 9); d += 9; i += 3; inPath = 1; continue;
        }
        if (c == ';') inPath = 0;
        if (inPath && c == '\\') c = '/';
        if (c >= 0x80) { *d++ = 0xC0 | (c >> 6); *d++ = 0x80 | (c & 0x3F); }
        else *d++ = c;
    }
    if (d > s && d[-1] != ';') *d++ = ';';
    strcpy((char *)d, "NoCreat=1;");
    SQLRETURN r = next(dbc, hwnd, s, -3 /* SQL_NTS */, out, outMax, outLen, completion);
    free(s);
    return r;
}

typedef SQLRETURN (*sql_fn)(void *, unsigned char *, int);

/* A copy of the statement with a space after every number that runs straight into OR or AND. */
static unsigned char *spaced(unsigned char *in, int len)
{
    size_t n = len < 0 ? strlen((char *)in) : (size_t)len;
    unsigned char *s = malloc(2 * n + 1), *d = s;
    char quote = 0;
    for (size_t i = 0; i < n; i++) {
        unsigned char c = in[i];
        *d++ = c;
        if (quote) { if (c == quote) quote = 0; continue; }
        if (c == '\'' || c == '"') { quote = c; continue; }
        if (c == '[') { quote = ']'; continue; }
        if (c >= '0' && c <= '9' && i + 1 < n) {
            size_t k = 3;
            if (strncasecmp((char *)in + i + 1, "OR", 2) == 0) k = 2;
            else if (n - i - 1 < 3 || strncasecmp((char *)in + i + 1, "AND", 3) != 0) continue;
            unsigned char after = i + 1 + k < n ? in[i + 1 + k] : ' ';
            size_t j = i;
            while (j > 0 && ((in[j - 1] >= '0' && in[j - 1] <= '9') || in[j - 1] == '.')) j--;
            unsigned char before = j > 0 ? in[j - 1] : ' ';
            if (!isalnum(after) && after != '_' && !isalnum(before) && before != '_') *d++ = ' ';
        }
    }
    *d = 0;
    return s;
}

static SQLRETURN call_spaced(const char *name, void *stmt, unsigned char *text, int len)
{
    sql_fn next = (sql_fn)dlsym(RTLD_NEXT, name);
    unsigned char *s = spaced(text, len);
    SQLRETURN r = next(stmt, s, -3 /* SQL_NTS */);
    free(s);
    return r;
}

SQLRETURN SQLPrepare(void *stmt, unsigned char *text, int len) { return call_spaced("SQLPrepare", stmt, text, len); }
SQLRETURN SQLExecDirect(void *stmt, unsigned char *text, int len) { return call_spaced("SQLExecDirect", stmt, text, len); }
