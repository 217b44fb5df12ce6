/* Stand-in for the MCI string interface of winmm.dll (mciSendString), which is Windows-only.
 * It plays no sound: it keeps the state of each opened sequencer alias (stopped or playing,
 * and since when), answers the commands that MyMidi.vb sends, and prints every command to
 * standard error so that a run shows which tune was asked for when.
 * Built as libwinmm.so into the program's folder, where Mono looks for "winmm.dll". */
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <time.h>
#include <unistd.h>

#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_OUT_OF_MEMORY 264
#define MAX_ALIASES 8

struct device {
    char alias[64];
    int open;
    int playing;
    struct timespec since;
};

static struct device devices[MAX_ALIASES];

static struct device *find(const char *alias)
{
    for (int i = 0; i < MAX_ALIASES; i++)
        if (devices[i].open && strcasecmp(devices[i].alias, alias) == 0)
            return &devices[i];
    return NULL;
}

/* Copies the next word of *s into out (a quoted word keeps its spaces) and moves *s past it. */
static int next_word(const char **s, char *out, size_t size)
{
    const char *p = *s;
    size_t n = 0;
    char end = ' ';
    while (*p == ' ')
        p++;
    if (*p == '"') {
        end = '"';
        p++;
    }
    while (*p && *p != end) {
        if (n + 1 < size)
            out[n++] = *p;
        p++;
    }
    if (*p == '"')
        p++;
    out[n] = '\0';
    *s = p;
    return n > 0;
}

static int open_device(const char *rest)
{
    char path[1024], word[64];
    struct device *free_slot = NULL;
    if (!next_word(&rest, path, sizeof path))
        return MCIERR_UNRECOGNIZED_COMMAND;
    for (char *c = path; *c; c++)
        if (*c == '\\')
            *c = '/';
    if (access(path, F_OK) != 0)
        return MCIERR_FILE_NOT_FOUND;
    while (next_word(&rest, word, sizeof word) && strcasecmp(word, "alias") != 0)
        ;
    if (!next_word(&rest, word, sizeof word))
        return MCIERR_UNRECOGNIZED_COMMAND;
    free_slot = find(word);
    for (int i = 0; !free_slot && i < MAX_ALIASES; i++)
        if (!devices[i].open)
            free_slot = &devices[i];
    if (!free_slot)
        return MCIERR_OUT_OF_MEMORY;
    snprintf(free_slot->alias, sizeof free_slot->alias, "%s", word);
    free_slot->open = 1;
    free_slot->playing = 0;
    return 0;
}

int mciSendString(const char *command, char *buffer, int bufferSize, void *hwndCallback)
{
    char verb[16], alias[64], item[16];
    const char *rest = command;
    struct device *dev;
    (void)hwndCallback;
    fprintf(stderr, "mci: %s\n", command);
    if (!next_word(&rest, verb, sizeof verb))
        return MCIERR_UNRECOGNIZED_COMMAND;
    if (strcasecmp(verb, "open") == 0)
        return open_device(rest);
    next_word(&rest, alias, sizeof alias);
    dev = find(alias);
    if (!dev)
        return MCIERR_INVALID_DEVICE_NAME;
    if (strcasecmp(verb, "play") == 0) {
        dev->playing = 1;
        clock_gettime(CLOCK_MONOTONIC, &dev->since);
        return 0;
    }
    if (strcasecmp(verb, "close") == 0) {
        dev->open = 0;
        return 0;
    }
    if (strcasecmp(verb, "status") == 0 && next_word(&rest, item, sizeof item)) {
        if (strcasecmp(item, "mode") == 0) {
            snprintf(buffer, bufferSize, "%s", dev->playing ? "playing" : "stopped");
            return 0;
        }
        if (strcasecmp(item, "position") == 0) {
            struct timespec now;
            long ms = 0;
            clock_gettime(CLOCK_MONOTONIC, &now);
            if (dev->playing)
                ms = (now.tv_sec - dev->since.tv_sec) * 1000 + (now.tv_nsec - dev->since.tv_nsec) / 1000000;
            snprintf(buffer, bufferSize, "%ld", ms);
            return 0;
        }
    }
    return MCIERR_UNRECOGNIZED_COMMAND;
}
