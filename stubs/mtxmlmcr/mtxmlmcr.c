/*
 * Stand-in for the cheque scanner's SDK library (mtxmlmcr.dll), which is not to be had, and for the
 * scanner itself. It has the nine functions that ExcellaFunctions declares and works on the folder
 * that the environment variable SCANNER_STUB_DIR names:
 *   devices       the attached scanners, one name a line (the USB watcher's stand-in reads it too)
 *   feed/         the documents waiting in the scanner, taken oldest first and removed once read:
 *                 NAME.micr holds a cheque's raw MICR line, NAME.front and NAME.back its images;
 *                 NAME.msr holds a card swipe's tracks 1, 2 and 3 on three lines.
 * Settings and results are text, one "Section.Key=Value" or "Section.Key.Index=Value" a line.
 * Mono passes Ansi strings as UTF-8 and throws on bytes that are not valid UTF-8, so under Mono the
 * images fed here must be valid UTF-8 text (plain-text placeholders).
 */
#include <dirent.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

#define MAX_IMAGES 2

static char opened_device[256];
static char image_url[MAX_IMAGES][2200];
static char *image_data[MAX_IMAGES];
static long image_size[MAX_IMAGES];

static void stub_path(char *out, size_t size, const char *name)
{
    const char *dir = getenv("SCANNER_STUB_DIR");
    snprintf(out, size, "%s/%s", dir && *dir ? dir : ".", name);
}

static char *read_file(const char *path, long *size)
{
    FILE *f = fopen(path, "rb");
    char *data;
    if (!f)
        return NULL;
    fseek(f, 0, SEEK_END);
    *size = ftell(f);
    fseek(f, 0, SEEK_SET);
    data = malloc(*size + 1);
    if (fread(data, 1, *size, f) != (size_t)*size)
        *size = 0;
    data[*size] = '\0';
    fclose(f);
    return data;
}

/* Copies line number n (from 0) of text into out, without its line end. */
static void get_line(const char *text, int n, char *out, size_t size)
{
    size_t len;
    while (n-- > 0 && text) {
        text = strchr(text, '\n');
        if (text)
            text++;
    }
    out[0] = '\0';
    if (!text)
        return;
    len = strcspn(text, "\r\n");
    if (len >= size)
        len = size - 1;
    memcpy(out, text, len);
    out[len] = '\0';
}

/* The n-th (from 1) attached device; 0 when found. */
static int device_at(int n, char *out, size_t size)
{
    char path[1024], line[256];
    const char *p;
    long len;
    char *text;
    stub_path(path, sizeof path, "devices");
    text = read_file(path, &len);
    for (p = text; p && *p && n > 0; p = strchr(p, '\n') ? strchr(p, '\n') + 1 : NULL) {
        get_line(p, 0, line, sizeof line);
        if (line[0] && --n == 0)
            snprintf(out, size, "%s", line);
    }
    free(text);
    return n == 0 ? 0 : 1;
}

static int is_attached(const char *name)
{
    char found[256];
    int n;
    for (n = 1; device_at(n, found, sizeof found) == 0; n++)
        if (strcmp(found, name) == 0)
            return 1;
    return 0;
}

/* Finds the value of "Section.Key" (index < 1) or "Section.Key.Index" in text; the last one counts. */
static const char *find_value(const char *text, const char *section, const char *key, int index, size_t *len)
{
    char name[512];
    const char *p = text, *found = NULL;
    size_t n;
    if (index < 1)
        snprintf(name, sizeof name, "%s.%s=", section, key);
    else
        snprintf(name, sizeof name, "%s.%s.%d=", section, key, index);
    n = strlen(name);
    while (p && *p) {
        if (strncmp(p, name, n) == 0) {
            found = p + n;
            *len = strcspn(found, "\r\n");
        }
        p = strchr(p, '\n');
        if (p)
            p++;
    }
    return found;
}

static int add_value(char *settings, const char *section, const char *key, int index, const char *value, int *len)
{
    char line[2048];
    size_t used = strlen(settings), n;
    if (index < 1)
        n = snprintf(line, sizeof line, "%s.%s=%s\n", section, key, value);
    else
        n = snprintf(line, sizeof line, "%s.%s.%d=%s\n", section, key, index, value);
    if ((int)(used + n + 1) > *len) {
        *len = (int)(used + n + 1);
        return 1;
    }
    memcpy(settings + used, line, n + 1);
    return 0;
}

static int get_value(const char *result, const char *section, const char *key, int index, char *value, int *len)
{
    size_t n;
    const char *found = find_value(result, section, key, index, &n);
    if (!found)
        return 1;
    if ((int)n + 1 > *len) {
        *len = (int)n + 1;
        return 1;
    }
    memcpy(value, found, n);
    value[n] = '\0';
    return 0;
}

/* The oldest document in feed/ whose name ends in ext, as its path without ext; 0 when found. */
static int oldest_document(const char *ext, char *out, size_t size)
{
    char dir[1024], path[2048];
    DIR *d;
    struct dirent *e;
    struct stat st;
    time_t best_time = 0;
    size_t elen = strlen(ext);
    out[0] = '\0';
    stub_path(dir, sizeof dir, "feed");
    d = opendir(dir);
    if (!d)
        return 1;
    while ((e = readdir(d)) != NULL) {
        size_t nlen = strlen(e->d_name);
        if (nlen <= elen || strcmp(e->d_name + nlen - elen, ext) != 0)
            continue;
        snprintf(path, sizeof path, "%s/%s", dir, e->d_name);
        if (stat(path, &st) != 0)
            continue;
        path[strlen(path) - elen] = '\0';
        if (!out[0] || st.st_mtime < best_time || (st.st_mtime == best_time && strcmp(path, out) < 0)) {
            best_time = st.st_mtime;
            snprintf(out, size, "%s", path);
        }
    }
    closedir(d);
    return out[0] ? 0 : 1;
}

int MTMICRGetDevice(int index, char *name)
{
    char found[256];
    if (index < 1 || device_at(index, found, sizeof found) != 0)
        return 1;
    strcpy(name, found);
    return 0;
}

int MTMICROpenDevice(char *name)
{
    if (!name || !is_attached(name))
        return 1;
    snprintf(opened_device, sizeof opened_device, "%s", name);
    return 0;
}

int MTMICRCloseDevice(char *name)
{
    if (!name || strcmp(opened_device, name) != 0)
        return 1;
    opened_device[0] = '\0';
    return 0;
}

int MTMICRSetValue(char *settings, char *section, char *key, char *value, int *len)
{
    return add_value(settings, section, key, 0, value, len);
}

int MTMICRSetIndexValue(char *settings, char *section, char *key, int index, char *value, int *len)
{
    return add_value(settings, section, key, index, value, len);
}

int MTMICRProcessCheck(char *device, char *settings, char *result, int *len)
{
    char feed[64] = "", timeout[32] = "0", number[16] = "0", side[64], doc[2048], path[2200], line[2048];
    char text[16384];
    const char *found;
    size_t n;
    long size;
    int waited = 0, i, is_card;
    char *data;

    if (!device || strcmp(device, opened_device) != 0 || !is_attached(device))
        return 1;
    if ((found = find_value(settings, "ProcessOptions", "DocFeed", 0, &n)) != NULL)
        snprintf(feed, sizeof feed, "%.*s", (int)n, found);
    if ((found = find_value(settings, "ProcessOptions", "DocFeedTimeout", 0, &n)) != NULL)
        snprintf(timeout, sizeof timeout, "%.*s", (int)n, found);
    if ((found = find_value(settings, "ImageOptions", "Number", 0, &n)) != NULL)
        snprintf(number, sizeof number, "%.*s", (int)n, found);
    is_card = strcmp(feed, "MSR") == 0;

    while (oldest_document(is_card ? ".msr" : ".micr", doc, sizeof doc) != 0) {
        if (waited >= atoi(timeout)) {
            snprintf(text, sizeof text, "CommandStatus.ReturnCode=1\n");
            goto done;
        }
        usleep(50 * 1000);
        waited += 50;
    }

    snprintf(path, sizeof path, "%s%s", doc, is_card ? ".msr" : ".micr");
    data = read_file(path, &size);
    unlink(path);
    if (!data)
        data = strdup("");
    if (is_card) {
        n = snprintf(text, sizeof text, "CommandStatus.ReturnCode=0\n");
        for (i = 0; i < 3; i++) {
            get_line(data, i, line, sizeof line);
            n += snprintf(text + n, sizeof text - n, "MSRInfo.TrackData%d=%s\n", i + 1, line);
        }
    } else {
        get_line(data, 0, line, sizeof line);
        n = snprintf(text, sizeof text, "CommandStatus.ReturnCode=0\nDocInfo.MICRRaw=%s\n", line);
        for (i = 0; i < MAX_IMAGES; i++) {
            free(image_data[i]);
            image_data[i] = NULL;
            image_url[i][0] = '\0';
        }
        for (i = 1; i <= MAX_IMAGES && i <= atoi(number); i++) {
            size_t k;
            if ((found = find_value(settings, "ImageOptions", "ImageSide", i, &k)) == NULL)
                continue;
            snprintf(side, sizeof side, "%.*s", (int)k, found);
            for (k = 0; side[k]; k++)
                if (side[k] >= 'A' && side[k] <= 'Z')
                    side[k] += 'a' - 'A';
            snprintf(path, sizeof path, "%s.%s", doc, side);
            image_data[i - 1] = read_file(path, &image_size[i - 1]);
            if (!image_data[i - 1])
                continue;
            snprintf(image_url[i - 1], sizeof image_url[i - 1], "%s", path);
            n += snprintf(text + n, sizeof text - n, "ImageInfo.ImageSize.%d=%ld\nImageInfo.ImageURL.%d=%s\n",
                          i, image_size[i - 1], i, image_url[i - 1]);
        }
        for (i = 0; i < MAX_IMAGES; i++)
            if (image_url[i][0])
                unlink(image_url[i]);
    }
    free(data);

done:
    n = strlen(text);
    if ((int)n + 1 > *len) {
        *len = (int)n + 1;
        return 1;
    }
    memcpy(result, text, n + 1);
    *len = (int)n;
    return 0;
}

int MTMICRGetValue(char *result, char *section, char *key, char *value, int *len)
{
    return get_value(result, section, key, 0, value, len);
}

int MTMICRGetIndexValue(char *result, char *section, char *key, int index, char *value, int *len)
{
    return get_value(result, section, key, index, value, len);
}

int MTMICRGetImage(char *device, char *url, char *image, int *len)
{
    int i;
    for (i = 0; i < MAX_IMAGES; i++) {
        if (image_data[i] && strcmp(image_url[i], url) == 0) {
            if (*len < image_size[i])
                return 1;
            memcpy(image, image_data[i], image_size[i]);
            return 0;
        }
    }
    return 1;
}
