/*
 * STAND-IN, not a real database driver: a rewriting shim in front of SQLite
 * standing in for PeopleSoft's SQL Server, for tests only.
 *
 * setup.sh builds this file into an ODBC driver (.so) that is linked to the
 * SQLite ODBC driver as a dependency, so every ODBC entry point resolves to
 * the SQLite driver except SQLPrepare and SQLExecDirect, defined here: they
 * rewrite the T-SQL forms used by QuaveRex/peoplesoft.vb into SQLite
 * and then call the SQLite driver's own function.
 *
 *   WITH (NOLOCK), (NOLOCK), X(NOLOCK)  -> removed (a blank is left)
 *   SELECT [DISTINCT] TOP n / TOP (n)   -> SELECT ... LIMIT n at the end of that
 *                                          query (end of text, or before the
 *                                          ')' closing the subquery)
 *   GETDATE()                           -> datetime('now','localtime')
 *   DATEDIFF(day|dd|d, a, b)            -> whole days between date(a), date(b)
 *
 * Text in '...', "..." and [...] and comments is copied as it is. Anything
 * else ([STATE], AS 'ALIAS', comma joins) SQLite takes unchanged.
 * Set PS_STANDIN_TRACE=1 to print each rewritten statement to stderr.
 */
#define _GNU_SOURCE
#include <ctype.h>
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sql.h>

#define EXPORT __attribute__((visibility("default")))
#define MAXDEPTH 64
#define MAXSQL (64L * 1024 * 1024)

typedef SQLRETURN (SQL_API *text_fn)(SQLHSTMT, SQLCHAR *, SQLINTEGER);

typedef struct { char *p; size_t len, cap; int bad; } buf_t;

static void put(buf_t *b, const char *s, size_t n)
{
    if (b->bad) return;
    if (n > MAXSQL || b->len + n + 1 > (size_t)MAXSQL * 2) { b->bad = 1; return; }
    if (b->len + n + 1 > b->cap) {
        size_t c = b->cap ? b->cap : 256;
        while (c < b->len + n + 1) c *= 2;
        char *q = realloc(b->p, c);
        if (!q) { b->bad = 1; return; }
        b->p = q; b->cap = c;
    }
    memcpy(b->p + b->len, s, n);
    b->len += n;
    b->p[b->len] = '\0';
}
static void puts_(buf_t *b, const char *s) { put(b, s, strlen(s)); }

static int isid(char c) { unsigned char u = (unsigned char)c; return isalnum(u) || u == '_' || u == '@' || u == '#' || u == '$' || u >= 0x80; }

static size_t skipws(const char *s, size_t i, size_t n)
{
    while (i < n && isspace((unsigned char)s[i])) i++;
    return i;
}

/* 1 if the word w (upper case) stands at s[i] as a whole word. */
static int kw(const char *s, size_t i, size_t n, const char *w)
{
    size_t k = strlen(w);
    if (i + k > n) return 0;
    for (size_t j = 0; j < k; j++)
        if (toupper((unsigned char)s[i + j]) != w[j]) return 0;
    return i + k == n || !isid(s[i + k]);
}

/* Index after a quoted run ('..', "..", [..]) starting at s[i]; doubled closers are escapes. */
static size_t skipquoted(const char *s, size_t i, size_t n)
{
    char close = s[i] == '[' ? ']' : s[i];
    for (i++; i < n; i++) {
        if (s[i] == close) {
            if (i + 1 < n && s[i + 1] == close) { i++; continue; }
            return i + 1;
        }
    }
    return n;
}

/* Index after "( NOLOCK )" starting at s[i], or 0. */
static size_t nolock(const char *s, size_t i, size_t n)
{
    if (i >= n || s[i] != '(') return 0;
    i = skipws(s, i + 1, n);
    if (!kw(s, i, n, "NOLOCK")) return 0;
    i = skipws(s, i + 6, n);
    return (i < n && s[i] == ')') ? i + 1 : 0;
}

/* Index of the ')' matching the '(' at s[i], or n. */
static size_t matchparen(const char *s, size_t i, size_t n)
{
    int d = 0;
    while (i < n) {
        if (s[i] == '\'' || s[i] == '"' || s[i] == '[') { i = skipquoted(s, i, n); continue; }
        if (s[i] == '(') d++;
        else if (s[i] == ')' && --d == 0) return i;
        i++;
    }
    return n;
}

static void rewrite(buf_t *b, const char *s, size_t n);

/* s[i] starts DATEDIFF; on success writes the SQLite form and returns the index after it, else 0. */
static size_t datediff(buf_t *b, const char *s, size_t i, size_t n)
{
    size_t open = skipws(s, i + 8, n), close, a[3], e[3], k = 0, j;
    if (open >= n || s[open] != '(') return 0;
    close = matchparen(s, open, n);
    if (close >= n) return 0;
    a[0] = open + 1;
    for (j = open + 1; j < close; ) {
        if (s[j] == '\'' || s[j] == '"' || s[j] == '[') { j = skipquoted(s, j, close); continue; }
        if (s[j] == '(') { j = matchparen(s, j, close) + 1; continue; }
        if (s[j] == ',') { if (k == 2) return 0; e[k++] = j; a[k] = j + 1; }
        j++;
    }
    if (k != 2) return 0;
    e[2] = close;
    j = skipws(s, a[0], e[0]);
    if (!(kw(s, j, e[0], "DAY") || kw(s, j, e[0], "DD") || kw(s, j, e[0], "D"))) return 0;
    puts_(b, "CAST(julianday(date(");
    rewrite(b, s + a[2], e[2] - a[2]);
    puts_(b, ")) - julianday(date(");
    rewrite(b, s + a[1], e[1] - a[1]);
    puts_(b, ")) AS INTEGER)");
    return close + 1;
}

static void putlimit(buf_t *b, long lim)
{
    char t[32];
    snprintf(t, sizeof t, " LIMIT %ld", lim);
    puts_(b, t);
}

static void rewrite(buf_t *b, const char *s, size_t n)
{
    long top[MAXDEPTH];          /* pending TOP n of the query open at each paren depth, -1 none */
    int depth = 0;
    size_t i = 0, j, k, linecomment = (size_t)-1;   /* output offset of the last "--" */
    top[0] = -1;
    while (i < n && !b->bad) {
        char c = s[i];
        if (c == '\'' || c == '"' || c == '[') {
            j = skipquoted(s, i, n); put(b, s + i, j - i); i = j; continue;
        }
        if (c == '-' && i + 1 < n && s[i + 1] == '-') {
            for (j = i; j < n && s[j] != '\n'; j++) ;
            linecomment = b->len;
            put(b, s + i, j - i); i = j; continue;
        }
        if (c == '/' && i + 1 < n && s[i + 1] == '*') {
            for (j = i + 2; j + 1 < n && !(s[j] == '*' && s[j + 1] == '/'); j++) ;
            j = j + 2 > n ? n : j + 2;
            put(b, s + i, j - i); i = j; continue;
        }
        if (c == '(') {
            if ((j = nolock(s, i, n))) { puts_(b, " "); i = j; continue; }
            depth++;
            if (depth < MAXDEPTH) top[depth] = -1;
            put(b, "(", 1); i++; continue;
        }
        if (c == ')') {
            if (depth > 0 && depth < MAXDEPTH && top[depth] >= 0) putlimit(b, top[depth]);
            if (depth > 0) depth--;
            put(b, ")", 1); i++; continue;
        }
        if (isid(c)) {
            int word = isalpha((unsigned char)c) && (i == 0 || (!isid(s[i - 1]) && s[i - 1] != '.'));
            if (word && kw(s, i, n, "WITH")) {
                if ((j = nolock(s, skipws(s, i + 4, n), n))) { puts_(b, " "); i = j; continue; }
            } else if (word && kw(s, i, n, "GETDATE")) {
                j = skipws(s, i + 7, n);
                if (j < n && s[j] == '(') {
                    k = skipws(s, j + 1, n);
                    if (k < n && s[k] == ')') { puts_(b, "datetime('now','localtime')"); i = k + 1; continue; }
                }
            } else if (word && kw(s, i, n, "DATEDIFF")) {
                if ((j = datediff(b, s, i, n))) { i = j; continue; }
            } else if (word && kw(s, i, n, "SELECT") && depth < MAXDEPTH && top[depth] < 0) {
                k = skipws(s, i + 6, n);
                if (kw(s, k, n, "DISTINCT")) k = skipws(s, k + 8, n);
                else if (kw(s, k, n, "ALL")) k = skipws(s, k + 3, n);
                if (kw(s, k, n, "TOP")) {
                    size_t t = skipws(s, k + 3, n), d0;
                    int paren = t < n && s[t] == '(';
                    if (paren) t = skipws(s, t + 1, n);
                    d0 = t;
                    long lim = 0;
                    while (t < n && isdigit((unsigned char)s[t]) && lim < 100000000L) lim = lim * 10 + (s[t++] - '0');
                    if (paren) { t = skipws(s, t, n); if (t < n && s[t] == ')') t++; else d0 = t; }
                    if (t > d0 && (t == n || !isid(s[t]))) {
                        put(b, s + i, k - i);   /* "SELECT " or "SELECT DISTINCT " */
                        top[depth] = lim;
                        i = t; continue;
                    }
                }
            }
            for (j = i; j < n && isid(s[j]); j++) ;
            put(b, s + i, j - i); i = j; continue;
        }
        put(b, &c, 1); i++;
    }
    if (top[0] >= 0 && !b->bad) {
        while (b->len > 0 && (isspace((unsigned char)b->p[b->len - 1]) || b->p[b->len - 1] == ';')) b->len--;
        b->p[b->len] = '\0';
        if (linecomment < b->len && !memchr(b->p + linecomment, '\n', b->len - linecomment))
            put(b, "\n", 1);              /* the text ends in a -- comment */
        putlimit(b, top[0]);
    }
}

static text_fn real_fn(const char *name)
{
    void *f = dlsym(RTLD_NEXT, name);
    Dl_info info;
    if (f && dladdr(f, &info) && info.dli_fname && strstr(info.dli_fname, "sqlite3odbc")) return (text_fn)f;
#ifdef PS_DRIVER_PATH
    void *h = dlopen(PS_DRIVER_PATH, RTLD_LAZY | RTLD_NOLOAD);
    if (h) return (text_fn)dlsym(h, name);
#endif
    return NULL;
}

static SQLRETURN call(const char *name, text_fn *cache, SQLHSTMT stmt, SQLCHAR *text, SQLINTEGER len)
{
    if (!*cache) *cache = real_fn(name);
    if (!*cache) return SQL_ERROR;
    if (!text || (len < 0 && len != SQL_NTS)) return (*cache)(stmt, text, len);
    size_t n = len == SQL_NTS ? strlen((const char *)text) : (size_t)len;
    buf_t b = { 0 };
    rewrite(&b, (const char *)text, n);
    if (b.bad || !b.p) { free(b.p); return (*cache)(stmt, text, len); }
    if (getenv("PS_STANDIN_TRACE")) fprintf(stderr, "ps-standin %s: %s\n", name, b.p);
    SQLRETURN r = (*cache)(stmt, (SQLCHAR *)b.p, SQL_NTS);
    free(b.p);
    return r;
}

EXPORT SQLRETURN SQL_API SQLPrepare(SQLHSTMT stmt, SQLCHAR *text, SQLINTEGER len)
{
    static text_fn real;
    return call("SQLPrepare", &real, stmt, text, len);
}

EXPORT SQLRETURN SQL_API SQLExecDirect(SQLHSTMT stmt, SQLCHAR *text, SQLINTEGER len)
{
    static text_fn real;
    return call("SQLExecDirect", &real, stmt, text, len);
}
