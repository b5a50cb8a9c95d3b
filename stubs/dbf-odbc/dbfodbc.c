/* dbf-odbc: a stand-in for the Windows ODBC drivers {Microsoft Visual FoxPro Driver} and
   {Microsoft dBase Driver (*.dbf)}, which the 장돌뷰어 screens (9510-9531) open on a folder of DBF
   files (DatabaseManager.openVFP / openDBF) and which Linux has not.
   It is a wrapper of Debian's SQLite ODBC driver (libsqliteodbc, libsqlite3odbc.so): unixODBC loads
   this library as the driver, it needs libsqlite3odbc.so, so every SQL* function is that driver's own
   but SQLDriverConnect. That one takes the folder from the connection string (SourceDB=, as openVFP
   builds it, or DBQ=, as openDBF builds it), mends it as MONO_IOMAP mends the program's own file
   calls (a drive letter goes, backslashes become slashes), reads each *.DBF file of the folder into
   a table named after the file in a new in-memory SQLite database, and connects the SQLite driver to
   that database; it lives as long as the connection. The program's SQL then runs on it unchanged.
   The dBase file is read here: a header with the record count, header and record lengths, 32-byte
   field descriptors up to 0x0D, then fixed-width records whose first byte '*' marks a deleted one
   (left out, as the drivers leave them out). Character fields are Korean Windows text (code page
   949), stored as UTF-8 without their trailing blanks (the drivers compare blank-padded text);
   N/F fields become numeric, D date, L bit, VFP's I integer, B double, Y numeric. Memo and other
   fields read as NULL: memo files are not read. A folder that can't be read is handed to the SQLite
   driver as it is, which refuses to open it with its own message. */
#define _GNU_SOURCE
#include <dirent.h>
#include <dlfcn.h>
#include <iconv.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>
#include <sql.h>
#include <sqlext.h>
#include <sqlite3.h>

/* The value of key in "key=value;key={value};...", keys without case and blanks; NULL if absent. */
static char *conn_value(const char *s, const char *end, const char *key)
{
  while (s < end)
  {
    const char *eq = memchr(s, '=', end - s), *k = s, *ke, *v, *ve, *semi;
    if (eq == NULL)
      break;
    for (ke = eq; ke > k && ke[-1] == ' '; ke--);
    for (; k < ke && *k == ' '; k++);
    for (v = eq + 1; v < end && *v == ' '; v++);
    if (v < end && *v == '{')
    {
      v++;
      ve = memchr(v, '}', end - v);
      if (ve == NULL)
        ve = end;
      semi = memchr(ve, ';', end - ve);
    }
    else
    {
      semi = memchr(v, ';', end - v);
      for (ve = semi ? semi : end; ve > v && ve[-1] == ' '; ve--);
    }
    if ((size_t)(ke - k) == strlen(key) && strncasecmp(k, key, ke - k) == 0)
      return strndup(v, ve - v);
    if (semi == NULL)
      break;
    s = semi + 1;
  }
  return NULL;
}

static unsigned le(const unsigned char *p, int n)
{
  unsigned v = 0;
  while (n-- > 0)
    v = v << 8 | p[n];
  return v;
}

/* One DBF file into table `table` of db. */
static void load_dbf(sqlite3 *db, const char *file, const char *table, iconv_t cd)
{
  struct { char name[12]; char type; int off, len, dec; } fld[255];
  int nf = 0, off = 1, ncol = 0, i;
  unsigned char *b;
  char *text;
  long size, p;
  unsigned nrec, hlen, rlen, r;
  FILE *f = fopen(file, "rb");
  sqlite3_str *create, *insert;
  sqlite3_stmt *st = NULL;
  char *sql;

  if (f == NULL)
    return;
  text = malloc(2 * 65536 + 16);   /* a CP949 character takes at most 3 bytes for 2 */
  fseek(f, 0, SEEK_END);
  size = ftell(f);
  rewind(f);
  b = malloc(size > 32 ? size : 32);
  if (size < 32 || fread(b, 1, size, f) != (size_t)size)
  {
    fclose(f);
    free(b);
    free(text);
    return;
  }
  fclose(f);
  nrec = le(b + 4, 4);
  hlen = le(b + 8, 2);
  rlen = le(b + 10, 2);
  for (p = 32; p + 32 <= (long)hlen && p < size && b[p] != 0x0D && nf < 255; p += 32)
  {
    memcpy(fld[nf].name, b + p, 11);
    fld[nf].name[11] = 0;
    fld[nf].type = b[p + 11];
    fld[nf].len = b[p + 16];
    fld[nf].dec = b[p + 17];
    if (fld[nf].type == 'C')
      fld[nf].len |= fld[nf].dec << 8, fld[nf].dec = 0;
    fld[nf].off = off;
    off += fld[nf].len;
    nf++;
  }

  create = sqlite3_str_new(db);
  insert = sqlite3_str_new(db);
  sqlite3_str_appendf(create, "CREATE TABLE \"%w\" (", table);
  sqlite3_str_appendf(insert, "INSERT INTO \"%w\" VALUES (", table);
  for (i = 0; i < nf; i++)
  {
    const char *sep;
    char type[32] = "text";
    if (fld[i].type == '0')   /* VFP's hidden _NullFlags */
      continue;
    sep = ncol++ ? ", " : "";
    switch (fld[i].type)
    {
      case 'C': snprintf(type, sizeof type, "varchar(%d)", fld[i].len); break;
      case 'N': case 'F': snprintf(type, sizeof type, "numeric(%d,%d)", fld[i].len, fld[i].dec); break;
      case 'D': strcpy(type, "date"); break;
      case 'L': strcpy(type, "bit"); break;
      case 'I': strcpy(type, "integer"); break;
      case 'B': strcpy(type, "double"); break;
      case 'Y': strcpy(type, "numeric(19,4)"); break;
    }
    sqlite3_str_appendf(create, "%s\"%w\" %s", sep, fld[i].name, type);
    sqlite3_str_appendf(insert, "%s?", sep);
  }
  sqlite3_str_appendall(create, ")");
  sqlite3_str_appendall(insert, ")");
  sql = sqlite3_str_finish(create);
  if (sqlite3_exec(db, sql, NULL, NULL, NULL) == SQLITE_OK)
  {
    sqlite3_free(sql);
    sql = sqlite3_str_finish(insert);
    insert = NULL;
    sqlite3_prepare_v2(db, sql, -1, &st, NULL);
  }
  sqlite3_free(sql);
  if (insert)
    sqlite3_free(sqlite3_str_finish(insert));

  for (r = 0; st != NULL && r < nrec && hlen + (long)(r + 1) * rlen <= size; r++)
  {
    const unsigned char *rec = b + hlen + (long)r * rlen;
    int col = 0;
    if (rec[0] == '*')
      continue;
    sqlite3_reset(st);
    sqlite3_clear_bindings(st);
    for (i = 0; i < nf && fld[i].off + fld[i].len <= (int)rlen; i++)
    {
      const unsigned char *v = rec + fld[i].off;
      int n = fld[i].len;
      if (fld[i].type == '0')
        continue;
      col++;
      switch (fld[i].type)
      {
        case 'C':
        {
          char *in = (char *)v, *out = text;
          size_t inleft, outleft = 2 * 65536 + 16;
          while (n > 0 && (v[n - 1] == ' ' || v[n - 1] == 0))
            n--;
          inleft = n;
          iconv(cd, NULL, NULL, NULL, NULL);
          iconv(cd, &in, &inleft, &out, &outleft);
          sqlite3_bind_text(st, col, text, out - text, SQLITE_TRANSIENT);
          break;
        }
        case 'N': case 'F':
          while (n > 0 && v[n - 1] == ' ')
            n--;
          while (n > 0 && *v == ' ')
            v++, n--;
          if (n > 0)
            sqlite3_bind_text(st, col, (const char *)v, n, SQLITE_TRANSIENT);
          break;
        case 'D':
          if (n == 8 && v[0] != ' ')
          {
            snprintf(text, 16, "%.4s-%.2s-%.2s", v, v + 4, v + 6);
            sqlite3_bind_text(st, col, text, -1, SQLITE_TRANSIENT);
          }
          break;
        case 'L':
          if (strchr("TtYy", *v))
            sqlite3_bind_int(st, col, 1);
          else if (strchr("FfNn", *v))
            sqlite3_bind_int(st, col, 0);
          break;
        case 'I':
          sqlite3_bind_int(st, col, (int32_t)le(v, 4));
          break;
        case 'B':
        {
          double d;
          memcpy(&d, v, sizeof d);
          sqlite3_bind_double(st, col, d);
          break;
        }
        case 'Y':
          sqlite3_bind_double(st, col, (int64_t)((uint64_t)le(v + 4, 4) << 32 | le(v, 4)) / 10000.0);
          break;
      }
    }
    sqlite3_step(st);
  }
  sqlite3_finalize(st);
  free(b);
  free(text);
}

SQLRETURN SQL_API SQLDriverConnect(SQLHDBC hdbc, SQLHWND hwnd, SQLCHAR *connIn, SQLSMALLINT connInLen,
                                   SQLCHAR *connOut, SQLSMALLINT connOutMax, SQLSMALLINT *connOutLen,
                                   SQLUSMALLINT completion)
{
  static unsigned count;
  SQLRETURN (*real)(SQLHDBC, SQLHWND, SQLCHAR *, SQLSMALLINT, SQLCHAR *, SQLSMALLINT, SQLSMALLINT *,
                    SQLUSMALLINT) = dlsym(RTLD_NEXT, "SQLDriverConnect");
  const char *s = (const char *)connIn, *end = s + (connIn == NULL ? 0 : connInLen == SQL_NTS ? strlen(s) : (size_t)connInLen);
  char *folder, *p, name[128], *conn;
  sqlite3 *db = NULL;
  DIR *dir;
  SQLRETURN ret;

  if (real == NULL)
    return SQL_ERROR;
  folder = conn_value(s, end, "SourceDB");
  if (folder == NULL)
    folder = conn_value(s, end, "DBQ");
  if (folder == NULL)   /* not a folder: the SQLite driver's own connection string */
    return real(hdbc, hwnd, connIn, connInLen, connOut, connOutMax, connOutLen, completion);

  if (((folder[0] | 0x20) >= 'a' && (folder[0] | 0x20) <= 'z') && folder[1] == ':')
    memmove(folder, folder + 2, strlen(folder + 2) + 1);
  for (p = folder; *p; p++)
    if (*p == '\\')
      *p = '/';

  snprintf(name, sizeof name, "file:dbfodbc-%d-%u?mode=memory&cache=shared", (int)getpid(),
           __sync_fetch_and_add(&count, 1));
  dir = opendir(folder);
  if (dir != NULL && sqlite3_open_v2(name, &db, SQLITE_OPEN_READWRITE | SQLITE_OPEN_CREATE | SQLITE_OPEN_URI,
                                     NULL) == SQLITE_OK)
  {
    iconv_t cd = iconv_open("UTF-8//IGNORE", "CP949");
    struct dirent *e;
    sqlite3_exec(db, "BEGIN", NULL, NULL, NULL);
    while ((e = readdir(dir)) != NULL)
    {
      size_t n = strlen(e->d_name);
      if (n > 4 && strcasecmp(e->d_name + n - 4, ".dbf") == 0)
      {
        char *file = sqlite3_mprintf("%s/%s", folder, e->d_name);
        char *table = strndup(e->d_name, n - 4);
        load_dbf(db, file, table, cd);
        sqlite3_free(file);
        free(table);
      }
    }
    sqlite3_exec(db, "COMMIT", NULL, NULL, NULL);
    iconv_close(cd);
    conn = sqlite3_mprintf("Database=%s", name);
  }
  else
    conn = sqlite3_mprintf("Database=%s;NoCreat=1", folder);
  if (dir != NULL)
    closedir(dir);

  ret = real(hdbc, hwnd, (SQLCHAR *)conn, SQL_NTS, connOut, connOutMax, connOutLen, completion);
  sqlite3_close(db);   /* the driver's connection keeps the memory database */
  sqlite3_free(conn);
  free(folder);
  return ret;
}
