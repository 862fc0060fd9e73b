/* Stand-in for Windows' Input Method Manager (imm32.dll), so that IME_Register runs on Linux under
   Mono. Only the functions that the program calls. Strings are ANSI, which Mono marshals as UTF-8.
   The user dictionary is a text file, one entry a line: reading TAB style TAB word. The environment
   variable IMM32_DICT names it (default: imm32-dict.txt in the current folder).
   Build: gcc -shared -fPIC -o stubs/imm32/libimm32.so stubs/imm32/imm32.c */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct { unsigned dwStyle; char szDescription[32]; } STYLEBUF;
typedef unsigned (*REGISTERWORDENUMPROC)(const char *reading, unsigned style, const char *word, int data);

/* The parts of speech of this IME; 顔 is the short description of face marks. */
static const STYLEBUF styles[] = {
    {0x80000001, "名詞"}, {0x80000002, "動詞"}, {0x80000003, "形容詞"}, {0x80000004, "副詞"},
    {0x80000005, "人名"}, {0x80000006, "地名"}, {0x80000007, "顔"}};
#define STYLE_COUNT (sizeof styles / sizeof styles[0])

static const char *dict_path(void)
{
    const char *path = getenv("IMM32_DICT");
    return path && *path ? path : "imm32-dict.txt";
}

static char *load(void)
{
    FILE *f = fopen(dict_path(), "rb");
    long size = 0;
    char *text;
    if (f && fseek(f, 0, SEEK_END) == 0) size = ftell(f), rewind(f);
    text = calloc(size + 1, 1);
    if (f) fread(text, 1, size, f), fclose(f);
    return text;
}

/* Goes through the entries that match the reading, style and word (NULL, "" and 0 match any) and
   returns how many matched. Each match is handed to proc, until proc returns 0. With drop set, the
   first match is removed from the file. */
static unsigned walk(const char *reading, unsigned style, const char *word,
                     REGISTERWORDENUMPROC proc, int data, int drop)
{
    char *text = load(), *line, *next, *tab1, *tab2;
    FILE *out = drop ? fopen(dict_path(), "wb") : NULL;
    unsigned count = 0, entry_style;
    for (line = text; *line; line = next) {
        next = strchr(line, '\n');
        if (next) *next++ = 0; else next = line + strlen(line);
        tab1 = strchr(line, '\t');
        tab2 = tab1 ? strchr(tab1 + 1, '\t') : NULL;
        if (!tab2) continue;
        *tab1 = *tab2 = 0;
        entry_style = (unsigned)strtoul(tab1 + 1, NULL, 10);
        if ((!reading || !*reading || !strcmp(reading, line)) && (!style || style == entry_style)
            && (!word || !*word || !strcmp(word, tab2 + 1)) && !(drop && count)) {
            count++;
            if (drop) continue;
            if (proc && !proc(line, entry_style, tab2 + 1, data)) break;
        }
        if (out) fprintf(out, "%s\t%u\t%s\n", line, entry_style, tab2 + 1);
    }
    if (out) fclose(out);
    free(text);
    return count;
}

unsigned ImmEnumRegisterWord(void *hkl, REGISTERWORDENUMPROC proc, const char *reading,
                             unsigned style, const char *word, int data)
{
    return walk(reading, style, word, proc, data, 0);
}

int ImmRegisterWord(void *hkl, const char *reading, unsigned style, const char *word)
{
    FILE *f;
    if (!reading || !*reading || !word || !*word || !style) return 0;
    if (walk(reading, style, word, NULL, 0, 0)) return 1;
    if (!(f = fopen(dict_path(), "ab"))) return 0;
    fprintf(f, "%s\t%u\t%s\n", reading, style, word);
    return fclose(f) == 0;
}

int ImmUnregisterWord(void *hkl, const char *reading, unsigned style, const char *word)
{
    if (!reading || !*reading || !word || !*word || !style) return 0;
    return walk(reading, style, word, NULL, 0, 1) != 0;
}

unsigned ImmGetRegisterWordStyle(void *hkl, unsigned items, STYLEBUF *buf)
{
    unsigned i;
    if (items == 0) return STYLE_COUNT;
    for (i = 0; i < items && i < STYLE_COUNT; i++) buf[i] = styles[i];
    return i;
}

void *ImmGetContext(void *hwnd)
{
    return hwnd;
}
