/* Shared by the stand-ins in this folder: the Windows loader (kernel32_loader.c) and the two
 * native libraries the form loads (SecureENCODE_SDK_DLL_x64.c, SecureDECODE_SDK_DLL_x64.c). */
#ifndef STUB_COMMON_H
#define STUB_COMMON_H

#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>

/* Both parameter structures hold paths of 280 UTF-16 characters and the form's fields below. */
#define SD_SDK_MAXPATH 280
#define SD_SDK_MAX_VER 32

/* The callback structure both libraries hand to the form, by value: 24 bytes on 64-bit. */
typedef struct {
    int32_t callback_ID;
    uint32_t callback_event_type_ID;
    double dbl_operation_progress_indicator;
    uint32_t uint_main_progress_indicator;
} sd_callback_struct;

/* The SecureDELTA file the encoder writes: this header, with the form's two version strings,
 * then one zstd frame, the target compressed with the source as its reference. */
#define SD_DELTA_MAGIC "SDZ1"
typedef struct {
    char magic[4];
    uint8_t version_source[2 * SD_SDK_MAX_VER];
    uint8_t version_target[2 * SD_SDK_MAX_VER];
} sd_delta_header;

/* Both libraries work in steps of this many bytes and report progress after each. */
#define SD_STEP (64 * 1024)

/* The callback structure for done of total bytes: both progress indicators run from 0 to 100. */
static inline sd_callback_struct sd_progress(size_t done, size_t total)
{
    sd_callback_struct progress = { 0, 0, total ? 100.0 * done / total : 100.0, 0 };
    progress.uint_main_progress_indicator = (uint32_t)progress.dbl_operation_progress_indicator;
    return progress;
}

/* Writes the UTF-16LE string at in (at most max_chars characters, or up to its zero) into out
 * as UTF-8, zero ended, and returns its length. A string too long for out is cut. */
static inline size_t utf16_to_utf8(const uint8_t *in, size_t max_chars, char *out, size_t out_size)
{
    size_t i = 0, n = 0;

    while (i < max_chars && n + 5 < out_size) {
        uint32_t c = in[2 * i] | in[2 * i + 1] << 8, low;
        if (c == 0)
            break;
        i++;
        low = i < max_chars ? (uint32_t)(in[2 * i] | in[2 * i + 1] << 8) : 0;
        if (c >= 0xD800 && c < 0xDC00 && low >= 0xDC00 && low < 0xE000) {
            c = 0x10000 + ((c - 0xD800) << 10) + (low - 0xDC00);
            i++;
        }
        if (c < 0x80) {
            out[n++] = (char)c;
        } else if (c < 0x800) {
            out[n++] = (char)(0xC0 | c >> 6);
            out[n++] = (char)(0x80 | (c & 0x3F));
        } else if (c < 0x10000) {
            out[n++] = (char)(0xE0 | c >> 12);
            out[n++] = (char)(0x80 | (c >> 6 & 0x3F));
            out[n++] = (char)(0x80 | (c & 0x3F));
        } else {
            out[n++] = (char)(0xF0 | c >> 18);
            out[n++] = (char)(0x80 | (c >> 12 & 0x3F));
            out[n++] = (char)(0x80 | (c >> 6 & 0x3F));
            out[n++] = (char)(0x80 | (c & 0x3F));
        }
    }
    out[n] = '\0';
    return n;
}

/* Reads the whole file named by a path field into a new buffer; NULL when it can't be read. */
static inline uint8_t *read_path_field(const uint8_t *field, size_t *size)
{
    char path[4 * SD_SDK_MAXPATH + 1];
    uint8_t *data = NULL;
    long length = 0;
    FILE *f;

    *size = 0;
    utf16_to_utf8(field, SD_SDK_MAXPATH, path, sizeof path);
    f = fopen(path, "rb");
    if (!f)
        return NULL;
    if (fseek(f, 0, SEEK_END) == 0 && (length = ftell(f)) >= 0 && fseek(f, 0, SEEK_SET) == 0
        && (data = malloc(length ? (size_t)length : 1)) != NULL
        && fread(data, 1, (size_t)length, f) != (size_t)length) {
        free(data);
        data = NULL;
    }
    fclose(f);
    if (data)
        *size = (size_t)length;
    return data;
}

/* Writes the given parts to the file named by a path field; 0 when that fails. */
static inline int write_path_field(const uint8_t *field, const void *head, size_t head_size,
                                   const void *body, size_t body_size)
{
    char path[4 * SD_SDK_MAXPATH + 1];
    FILE *f;
    int ok;

    utf16_to_utf8(field, SD_SDK_MAXPATH, path, sizeof path);
    f = fopen(path, "wb");
    if (!f)
        return 0;
    ok = fwrite(head, 1, head_size, f) == head_size && fwrite(body, 1, body_size, f) == body_size;
    return fclose(f) == 0 && ok;
}

#endif
