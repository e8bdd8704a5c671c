/*
 * Stand-in ODBC driver for SQL Server, the Access driver and Oracle, which this machine can't
 * have. It hands every call to Debian's SQLite ODBC driver (libsqlite3odbc.so, linked with
 * --no-as-needed so that unixODBC finds every other function there) and does only what SQLite
 * lacks of the dialect the program sends:
 *   - the connection key DBQ= (Access and Oracle strings) becomes SQLite's Database=;
 *   - SELECT TOP n ... becomes SELECT ... LIMIT n.
 */
#define _GNU_SOURCE
#include <ctype.h>
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sql.h>
#include <sqlext.h>

static char *copy_text(const SQLCHAR *text, SQLINTEGER length)
{
    size_t n = length == SQL_NTS ? strlen((const char *) text) : (size_t) length;
    char *out = malloc(n + 1);
    memcpy(out, text, n);
    out[n] = '\0';
    return out;
}

/* Rewrites each DBQ= key of a connection string into Database=. */
static char *rewrite_connect(const SQLCHAR *text, SQLINTEGER length)
{
    char *in = copy_text(text, length);
    char *out = malloc(strlen(in) * 3 + 1), *o = out;
    for (const char *p = in; *p; ) {
        if ((p == in || p[-1] == ';') && strncasecmp(p, "DBQ=", 4) == 0) {
            o = stpcpy(o, "Database=");
            p += 4;
        } else {
            *o++ = *p++;
        }
    }
    *o = '\0';
    free(in);
    return out;
}

/* Rewrites "SELECT TOP n rest" into "SELECT rest LIMIT n"; other statements stay as they are. */
static char *rewrite_top(const SQLCHAR *text, SQLINTEGER length)
{
    char *in = copy_text(text, length);
    const char *p = in;
    while (isspace((unsigned char) *p)) p++;
    if (strncasecmp(p, "SELECT", 6) != 0 || !isspace((unsigned char) p[6])) return in;
    const char *top = p + 6;
    while (isspace((unsigned char) *top)) top++;
    if (strncasecmp(top, "TOP", 3) != 0 || !isspace((unsigned char) top[3])) return in;
    const char *count = top + 3;
    while (isspace((unsigned char) *count)) count++;
    const char *rest = count;
    while (isdigit((unsigned char) *rest)) rest++;
    if (rest == count || !isspace((unsigned char) *rest)) return in;

    size_t rest_length = strlen(rest);
    while (rest_length > 0 && (isspace((unsigned char) rest[rest_length - 1]) || rest[rest_length - 1] == ';'))
        rest_length--;
    char *out = malloc(strlen(in) + 16);
    int head = (int) (p + 6 - in);
    sprintf(out, "%.*s%.*s LIMIT %.*s", head, in, (int) rest_length, rest, (int) (rest - count), count);
    free(in);
    return out;
}

SQLRETURN SQL_API SQLDriverConnect(SQLHDBC hdbc, SQLHWND hwnd, SQLCHAR *connIn, SQLSMALLINT connInLen,
                                   SQLCHAR *connOut, SQLSMALLINT connOutMax, SQLSMALLINT *connOutLen,
                                   SQLUSMALLINT completion)
{
    SQLRETURN (*next)(SQLHDBC, SQLHWND, SQLCHAR *, SQLSMALLINT, SQLCHAR *, SQLSMALLINT, SQLSMALLINT *,
                      SQLUSMALLINT) = dlsym(RTLD_NEXT, "SQLDriverConnect");
    char *text = rewrite_connect(connIn, connInLen);
    SQLRETURN ret = next(hdbc, hwnd, (SQLCHAR *) text, SQL_NTS, connOut, connOutMax, connOutLen, completion);
    free(text);
    return ret;
}

/* SQLExecDirect and SQLPrepare take the same arguments and run the rewritten text. */
static SQLRETURN next_with_top_rewritten(const char *function, SQLHSTMT stmt, SQLCHAR *query, SQLINTEGER queryLen)
{
    SQLRETURN (*next)(SQLHSTMT, SQLCHAR *, SQLINTEGER) = dlsym(RTLD_NEXT, function);
    char *text = rewrite_top(query, queryLen);
    SQLRETURN ret = next(stmt, (SQLCHAR *) text, SQL_NTS);
    free(text);
    return ret;
}

SQLRETURN SQL_API SQLExecDirect(SQLHSTMT stmt, SQLCHAR *query, SQLINTEGER queryLen)
{
    return next_with_top_rewritten("SQLExecDirect", stmt, query, queryLen);
}

SQLRETURN SQL_API SQLPrepare(SQLHSTMT stmt, SQLCHAR *query, SQLINTEGER queryLen)
{
    return next_with_top_rewritten("SQLPrepare", stmt, query, queryLen);
}
