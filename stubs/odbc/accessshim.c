/* Stand-in for Microsoft's Access ODBC driver (which can't be had here).
 * A tiny ODBC driver registered as "Microsoft Access Driver (*.mdb)" in the project's odbcinst.ini.
 * It defines only the ANSI SQLDriverConnect: it rewrites the Access key Dbq= to the SQLite driver's
 * Database=, maps \ to / in that path, re-encodes the Latin-1 bytes unixODBC hands over to UTF-8,
 * appends NoCreat=1 (a missing file is an error, as with Access) and calls the SQLite ODBC driver's
 * SQLDriverConnect. Every other SQL* function resolves in libsqlite3odbc.so, which it is linked to.
 * No ...W function is defined: unixODBC then maps Mono's SQLDriverConnectW onto this one.
 * Built by stubs/install.d/20-odbc.sh with gcc. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <string.h>
#include <strings.h>
#include <stdlib.h>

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
