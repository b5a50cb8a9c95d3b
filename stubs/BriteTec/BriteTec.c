/* BriteTec: a stand-in for the Windows DLL "BriteTec" that cls공통 (cls공통.vb) declares, built by
   TALBENEX.vbproj into libBriteTec.so beside the exe, where Mono's P/Invoke finds it. It holds the two
   called functions, written from their callers: a search that finds nothing with a word holding no
   Hangul converts the word as if it had been typed on the Korean 2-set (dubeolsik) keyboard with the
   IME off ("gksrmf" -> "한글") and searches again.
   Mono passes an Ansi string as UTF-8, and a VB "ByVal ... As String" of a Declare as a buffer that it
   copies back: the result is written there as UTF-8, ended by a NUL. */
#include <string.h>

/* Jamo of the keys a..z and of the shifted keys that differ; -1: no jamo. Consonants are initial
   indexes (0-18), vowels 100 + medial indexes (0-20). */
static const int lower_keys[26] = {
  6, 117, 14, 11, 3, 5, 18, 108, 102, 104, 100, 120, 118,
  113, 101, 105, 7, 0, 2, 9, 106, 17, 12, 16, 112, 15 };

static int key_jamo(int c)
{
  switch (c)
  {
  case 'Q': return 8;   /* ㅃ */
  case 'W': return 13;  /* ㅉ */
  case 'E': return 4;   /* ㄸ */
  case 'R': return 1;   /* ㄲ */
  case 'T': return 10;  /* ㅆ */
  case 'O': return 103; /* ㅒ */
  case 'P': return 107; /* ㅖ */
  }
  if (c >= 'A' && c <= 'Z') c += 'a' - 'A';
  return c >= 'a' && c <= 'z' ? lower_keys[c - 'a'] : -1;
}

/* Final index (1-27) of an initial, 0 where it can't end a syllable (ㄸ ㅃ ㅉ). */
static const int final_of_initial[19] = { 1, 2, 4, 7, 0, 8, 16, 17, 0, 19, 20, 21, 22, 0, 23, 24, 25, 26, 27 };
/* Compatibility jamo (U+3131...) of the initials, and of the finals 1-27. */
static const int compat_initial[19] = { 0x3131, 0x3132, 0x3134, 0x3137, 0x3138, 0x3139, 0x3141, 0x3142, 0x3143,
  0x3145, 0x3146, 0x3147, 0x3148, 0x3149, 0x314A, 0x314B, 0x314C, 0x314D, 0x314E };

/* Compound vowels and finals: {first, second, compound}. */
static const int vowel_pairs[][3] = { {8, 0, 9}, {8, 1, 10}, {8, 20, 11}, {13, 4, 14}, {13, 5, 15}, {13, 20, 16}, {18, 20, 19} };
static const int final_pairs[][3] = { {1, 19, 3}, {4, 22, 5}, {4, 27, 6}, {8, 1, 9}, {8, 16, 10}, {8, 17, 11}, {8, 19, 12},
  {8, 25, 13}, {8, 26, 14}, {8, 27, 15}, {17, 19, 18} };

static int pair(const int (*pairs)[3], int n, int a, int b)
{
  for (int i = 0; i < n; i++)
    if (pairs[i][0] == a && pairs[i][1] == b) return pairs[i][2];
  return -1;
}

/* Initial index of a final 1-27 (the last part of a compound), -1 when it has none. */
static int initial_of_final(int t)
{
  for (int i = 0; i < 19; i++)
    if (final_of_initial[i] == t) return i;
  return -1;
}

typedef struct { char *out; int len, max, ok; int l, v, t; } state;

static void put(state *s, int cp)
{
  char b[3];
  int n = cp < 0x80 ? 1 : cp < 0x800 ? 2 : 3;
  if (n == 1) b[0] = (char)cp;
  else if (n == 2) { b[0] = (char)(0xC0 | cp >> 6); b[1] = (char)(0x80 | (cp & 0x3F)); }
  else { b[0] = (char)(0xE0 | cp >> 12); b[1] = (char)(0x80 | (cp >> 6 & 0x3F)); b[2] = (char)(0x80 | (cp & 0x3F)); }
  if (s->len + n >= s->max) { s->ok = 0; return; }
  memcpy(s->out + s->len, b, n);
  s->len += n;
}

/* Writes the syllable being composed and starts a new one. */
static void flush(state *s)
{
  if (s->l >= 0 && s->v >= 0) put(s, 0xAC00 + (s->l * 21 + s->v) * 28 + s->t);
  else if (s->l >= 0) put(s, compat_initial[s->l]);
  else if (s->v >= 0) put(s, 0x314F + s->v);
  s->l = s->v = -1;
  s->t = 0;
}

static void consonant(state *s, int c)
{
  int f = final_of_initial[c], compound;
  if (s->l >= 0 && s->v >= 0 && s->t == 0 && f != 0) { s->t = f; return; }
  if (s->t != 0 && (compound = pair(final_pairs, 11, s->t, f)) >= 0) { s->t = compound; return; }
  flush(s);
  s->l = c;
}

static void vowel(state *s, int v)
{
  int compound, moved = -1;
  if (s->v >= 0 && s->t == 0 && (compound = pair(vowel_pairs, 7, s->v, v)) >= 0) { s->v = compound; return; }
  if (s->l >= 0 && s->v < 0) { s->v = v; return; }
  if (s->t != 0)
  {
    /* The last consonant of the final starts the next syllable. */
    int i;
    for (i = 0; i < 11 && final_pairs[i][2] != s->t; i++) ;
    if (i < 11) { moved = initial_of_final(final_pairs[i][1]); s->t = final_pairs[i][0]; }
    else { moved = initial_of_final(s->t); s->t = 0; }
  }
  flush(s);
  s->l = moved;
  s->v = v;
}

int ms_convert2hangul(int nID, const char *strSource, char *szResult, int nMaxLen)
{
  state s = { szResult, 0, nMaxLen, 1, -1, -1, 0 };
  (void)nID;
  if (szResult == NULL || nMaxLen <= 0) return 0;
  for (const unsigned char *p = (const unsigned char *)(strSource ? strSource : ""); *p; p++)
  {
    int j = key_jamo(*p);
    if (j >= 100) vowel(&s, j - 100);
    else if (j >= 0) consonant(&s, j);
    else
    {
      flush(&s);
      if (s.len + 1 >= s.max) s.ok = 0;
      else s.out[s.len++] = (char)*p;
    }
  }
  flush(&s);
  szResult[s.len] = 0;
  return s.ok;
}

/* True when the text holds a Hangul syllable or jamo (U+1100-11FF, U+3131-318E, U+AC00-D7A3). */
int ms_contain_hangul(int nID, const char *strSource)
{
  (void)nID;
  for (const unsigned char *p = (const unsigned char *)(strSource ? strSource : ""); *p; p++)
  {
    if ((*p & 0xF0) != 0xE0 || (p[1] & 0xC0) != 0x80 || (p[2] & 0xC0) != 0x80) continue;
    int cp = (*p & 0x0F) << 12 | (p[1] & 0x3F) << 6 | (p[2] & 0x3F);
    if ((cp >= 0x1100 && cp <= 0x11FF) || (cp >= 0x3131 && cp <= 0x318E) || (cp >= 0xAC00 && cp <= 0xD7A3)) return 1;
    p += 2;
  }
  return 0;
}
