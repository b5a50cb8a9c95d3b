/* maodbc-kr: a wrapper of Debian bookworm's MariaDB ODBC driver (odbc-mariadb 3.1.15, libmaodbc.so)
   that mends its length count of UTF-16 text, so that Korean text round-trips through ODBC.
   unixODBC loads this library as the driver: it needs libmaodbc.so, so every SQL* function is the
   driver's own. It replaces one function only, libmariadb's mariadb_get_charset_by_name.
   Why: the driver counts the bytes of SQLWCHAR text (bound parameters, SQLGetData, column names)
   with the mb_charlen of libmariadb's "utf16le" charset, called with a whole SQLWCHAR. That function
   is the big-endian one: it takes the argument's low byte as the first byte of a unit and calls the
   unit a 4-byte surrogate pair when that byte is D8-DB. In little-endian data the low byte is the
   second byte, so every character U+xxD8..U+xxDB (동 U+B3D9, about 1 Hangul syllable in 64) counts
   4 bytes: a parameter gets the next unit (a NUL) added or swallows the next character, and text read
   back loses its last character. Here "utf16le" gets a copy of its entry whose mb_charlen looks at
   the high byte of the unit, as UTF-16LE data stored in SQLWCHARs needs. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <string.h>

/* libmariadb's MARIADB_CHARSET_INFO (mariadb_ctype.h). */
typedef struct
{
  unsigned int nr, state;
  const char *csname, *name, *dir;
  unsigned int codepage;
  const char *encoding;
  unsigned int char_minlen, char_maxlen;
  unsigned int (*mb_charlen)(unsigned int c);
  unsigned int (*mb_valid)(const char *start, const char *end);
} charset_info;

static unsigned int utf16le_unit_charlen(unsigned int unit)
{
  return (unit & 0xFC00) == 0xD800 ? 4 : 2;
}

const charset_info *mariadb_get_charset_by_name(const char *name)
{
  static charset_info utf16le;
  const charset_info *(*real)(const char *) =
    (const charset_info *(*)(const char *))dlvsym(RTLD_NEXT, "mariadb_get_charset_by_name", "libmariadb_3");
  const charset_info *cs = real ? real(name) : NULL;

  if (cs == NULL || strcmp(cs->csname, "utf16le") != 0)
    return cs;
  if (utf16le.csname == NULL)
  {
    utf16le = *cs;
    utf16le.mb_charlen = utf16le_unit_charlen;
  }
  return &utf16le;
}
