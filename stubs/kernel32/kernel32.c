/*
 * Stand-in for the three Windows "kernel32" locale functions that 003_Registration/src/Locale.vb
 * declares: GetThreadLocale, GetSystemDefaultLCID and GetLocaleInfoA. Mono maps "kernel32" to this
 * library with a dllmap (see README-wiring.txt). It answers from this machine's locale setting:
 *   system default: LANG in /etc/default/locale, else the LANG environment variable;
 *   thread locale:  LC_ALL, LC_CTYPE, then LANG from the environment.
 * "C", "POSIX" or no setting is Windows' invariant locale (0x007F). A language_TERRITORY found in the
 * table below gets its Windows LCID and English names; any other gets LOCALE_CUSTOM_UNSPECIFIED
 * (0x1000) and its ISO codes stand in for the names.
 * GetLocaleInfoA answers LOCALE_SENGLANGUAGE (0x1001), LOCALE_SENGCOUNTRY (0x1002),
 * LOCALE_SISO639LANGNAME (0x59) and LOCALE_SISO3166CTRYNAME (0x5A); any other LCType gives 0.
 *
 * Build: gcc -shared -fPIC -O2 -o libkernel32stub.so kernel32.c
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

struct locale_row {
    const char *tag;        /* ll_CC */
    int lcid;
    const char *language;   /* LOCALE_SENGLANGUAGE */
    const char *country;    /* LOCALE_SENGCOUNTRY */
};

static const struct locale_row rows[] = {
    {"en_US", 0x0409, "English", "United States"},
    {"en_GB", 0x0809, "English", "United Kingdom"},
    {"en_AU", 0x0C09, "English", "Australia"},
    {"en_CA", 0x1009, "English", "Canada"},
    {"en_NZ", 0x1409, "English", "New Zealand"},
    {"en_IE", 0x1809, "English", "Ireland"},
    {"en_ZA", 0x1C09, "English", "South Africa"},
    {"en_IN", 0x4009, "English", "India"},
    {"en_SG", 0x4809, "English", "Singapore"},
    {"de_DE", 0x0407, "German", "Germany"},
    {"de_CH", 0x0807, "German", "Switzerland"},
    {"de_AT", 0x0C07, "German", "Austria"},
    {"fr_FR", 0x040C, "French", "France"},
    {"fr_BE", 0x080C, "French", "Belgium"},
    {"fr_CA", 0x0C0C, "French", "Canada"},
    {"fr_CH", 0x100C, "French", "Switzerland"},
    {"es_ES", 0x0C0A, "Spanish", "Spain"},
    {"es_MX", 0x080A, "Spanish", "Mexico"},
    {"it_IT", 0x0410, "Italian", "Italy"},
    {"nl_NL", 0x0413, "Dutch", "Netherlands"},
    {"nl_BE", 0x0813, "Dutch", "Belgium"},
    {"pt_BR", 0x0416, "Portuguese", "Brazil"},
    {"pt_PT", 0x0816, "Portuguese", "Portugal"},
    {"sv_SE", 0x041D, "Swedish", "Sweden"},
    {"da_DK", 0x0406, "Danish", "Denmark"},
    {"nb_NO", 0x0414, "Norwegian", "Norway"},
    {"fi_FI", 0x040B, "Finnish", "Finland"},
    {"pl_PL", 0x0415, "Polish", "Poland"},
    {"cs_CZ", 0x0405, "Czech", "Czech Republic"},
    {"hu_HU", 0x040E, "Hungarian", "Hungary"},
    {"ro_RO", 0x0418, "Romanian", "Romania"},
    {"el_GR", 0x0408, "Greek", "Greece"},
    {"ru_RU", 0x0419, "Russian", "Russia"},
    {"uk_UA", 0x0422, "Ukrainian", "Ukraine"},
    {"tr_TR", 0x041F, "Turkish", "Turkey"},
    {"he_IL", 0x040D, "Hebrew", "Israel"},
    {"ar_SA", 0x0401, "Arabic", "Saudi Arabia"},
    {"hi_IN", 0x0439, "Hindi", "India"},
    {"th_TH", 0x041E, "Thai", "Thailand"},
    {"vi_VN", 0x042A, "Vietnamese", "Vietnam"},
    {"id_ID", 0x0421, "Indonesian", "Indonesia"},
    {"ms_MY", 0x043E, "Malay", "Malaysia"},
    {"zh_CN", 0x0804, "Chinese", "China"},
    {"zh_TW", 0x0404, "Chinese", "Taiwan"},
    {"ja_JP", 0x0411, "Japanese", "Japan"},
    {"ko_KR", 0x0412, "Korean", "Korea"},
};
#define NROWS (sizeof rows / sizeof rows[0])

#define LOCALE_INVARIANT          0x007F
#define LOCALE_CUSTOM_UNSPECIFIED 0x1000
#define LOCALE_USER_DEFAULT       0x0400
#define LOCALE_SYSTEM_DEFAULT     0x0800

/* "en_US.UTF-8@euro" -> "en_US"; "" for C, POSIX or nothing. */
static void tag_of(const char *name, char *tag, size_t size)
{
    size_t n = 0;
    tag[0] = '\0';
    if (name == NULL || strcmp(name, "C") == 0 || strcmp(name, "POSIX") == 0
        || strncmp(name, "C.", 2) == 0)
        return;
    while (name[n] != '\0' && name[n] != '.' && name[n] != '@' && n + 1 < size) {
        tag[n] = name[n];
        n++;
    }
    tag[n] = '\0';
}

static const char *first_set(const char *a, const char *b, const char *c)
{
    const char *v[3] = {a, b, c};
    for (int i = 0; i < 3; i++) {
        const char *s = v[i] ? getenv(v[i]) : NULL;
        if (s != NULL && s[0] != '\0')
            return s;
    }
    return NULL;
}

static void thread_tag(char *tag, size_t size)
{
    tag_of(first_set("LC_ALL", "LC_CTYPE", "LANG"), tag, size);
}

static void system_tag(char *tag, size_t size)
{
    char line[256], value[128] = "";
    FILE *f = fopen("/etc/default/locale", "r");
    if (f != NULL) {
        while (fgets(line, sizeof line, f) != NULL) {
            if (strncmp(line, "LANG=", 5) == 0) {
                char *s = line + 5;
                size_t n = 0;
                while (*s != '\0' && *s != '\n' && n + 1 < sizeof value) {
                    if (*s != '"' && *s != '\'')
                        value[n++] = *s;
                    s++;
                }
                value[n] = '\0';
            }
        }
        fclose(f);
    }
    tag_of(value[0] != '\0' ? value : first_set("LANG", NULL, NULL), tag, size);
}

/* The table row of a tag: exact "ll_CC", else the first row of language "ll"; NULL if none. */
static const struct locale_row *row_of_tag(const char *tag)
{
    size_t i;
    for (i = 0; i < NROWS; i++)
        if (strcmp(rows[i].tag, tag) == 0)
            return &rows[i];
    if (strchr(tag, '_') == NULL)
        for (i = 0; i < NROWS; i++)
            if (strncmp(rows[i].tag, tag, strlen(tag)) == 0 && rows[i].tag[strlen(tag)] == '_')
                return &rows[i];
    return NULL;
}

static int lcid_of_tag(const char *tag)
{
    const struct locale_row *r;
    if (tag[0] == '\0')
        return LOCALE_INVARIANT;
    r = row_of_tag(tag);
    return r != NULL ? r->lcid : LOCALE_CUSTOM_UNSPECIFIED;
}

/* Locale.vb declares these two "As Integer": an LCID is 32 bits. */
int32_t GetThreadLocale(void)
{
    char tag[64];
    thread_tag(tag, sizeof tag);
    return lcid_of_tag(tag);
}

int32_t GetSystemDefaultLCID(void)
{
    char tag[64];
    system_tag(tag, sizeof tag);
    return lcid_of_tag(tag);
}

/* Declared in Locale.vb as (Integer, Integer, String, Integer) As Integer. With cchData 0 it returns
 * the size needed, counting the terminating null; with too small a buffer it returns 0. */
int GetLocaleInfoA(int Locale, int LCType, char *lpLCData, int cchData)
{
    char tag[64] = "", lang[16] = "", ctry[16] = "";
    const char *answer = NULL;
    const struct locale_row *r = NULL;
    int needed;

    LCType &= 0x3FFFFFFF;   /* drop LOCALE_NOUSEROVERRIDE and LOCALE_USE_CP_ACP */
    if (Locale == 0 || Locale == LOCALE_USER_DEFAULT)
        Locale = (int)GetThreadLocale();
    else if (Locale == LOCALE_SYSTEM_DEFAULT)
        Locale = (int)GetSystemDefaultLCID();

    if (Locale == LOCALE_INVARIANT) {
        strcpy(lang, "iv");
        strcpy(ctry, "IV");
    } else if (Locale == LOCALE_CUSTOM_UNSPECIFIED) {
        thread_tag(tag, sizeof tag);
        if (lcid_of_tag(tag) != LOCALE_CUSTOM_UNSPECIFIED)
            system_tag(tag, sizeof tag);
        if (lcid_of_tag(tag) != LOCALE_CUSTOM_UNSPECIFIED)
            return 0;
        sscanf(tag, "%15[^_]_%15s", lang, ctry);
    } else {
        for (size_t i = 0; i < NROWS; i++)
            if (rows[i].lcid == Locale)
                r = &rows[i];
        if (r == NULL)
            return 0;
        sscanf(r->tag, "%15[^_]_%15s", lang, ctry);
    }

    switch (LCType) {
    case 0x1001: /* LOCALE_SENGLANGUAGE */
        answer = r != NULL ? r->language : Locale == LOCALE_INVARIANT ? "Invariant Language" : lang;
        break;
    case 0x1002: /* LOCALE_SENGCOUNTRY */
        answer = r != NULL ? r->country : Locale == LOCALE_INVARIANT ? "Invariant Country" : ctry;
        break;
    case 0x59:   /* LOCALE_SISO639LANGNAME */
        answer = lang;
        break;
    case 0x5A:   /* LOCALE_SISO3166CTRYNAME */
        answer = ctry;
        break;
    default:
        return 0;
    }

    needed = (int)strlen(answer) + 1;
    if (cchData == 0)
        return needed;
    if (lpLCData == NULL || cchData < needed)
        return 0;
    memcpy(lpLCData, answer, (size_t)needed);
    return needed;
}
