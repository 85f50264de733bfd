/* Stand-in for the native decoder library the form loads, SecureDECODE_SDK_DLL_x64.dll, written
 * from the form's declarations. It rebuilds the target from the source and a SecureDELTA file
 * that the encoder stand-in wrote, through Debian's libzstd. The public key folder reaches it,
 * but the maker's signing is not rebuilt: no key is read or checked. */
#include <string.h>
#include <zstd.h>
#include "stub_common.h"

enum {
    SD_SDK_DECODE_NO_ERROR_ = 0,
    SD_SDK_DECODE_ERROR_INITIALIZATION_ = -1,
    SD_SDK_DECODE_ERROR_NO_CALLBACK_PTR_ = -3,
    SD_SDK_DECODE_ERROR_GENERAL_ERROR_ = -5
};

typedef int (*sd_decode_callback)(sd_callback_struct callback, void *p_user_data, int64_t hwnd);

/* SD_SDK_SecureDECODE_Struct_PARAM: 2272 bytes on 64-bit. */
typedef struct {
    uint8_t use_callback, cpu_priority_level, reserved_0, reserved_1;
    uint32_t dwReserved;
    uint8_t sourcefile_path[2 * SD_SDK_MAXPATH];
    uint8_t new_targetfile_path[2 * SD_SDK_MAXPATH];
    uint8_t securedelta_path[2 * SD_SDK_MAXPATH];
    uint8_t publickey_path[2 * SD_SDK_MAXPATH];
    void *callback_p_user_data;
    int64_t callback_user_hwnd;
    sd_decode_callback callback_function;
} sd_decode_param;

int SecureDELTA_SDK_SecureDECODE_Main_(sd_decode_param *p)
{
    size_t source_size, delta_size, frame_size, done = 0, left = 1;
    unsigned long long target_size;
    uint8_t *source, *delta, *frame, *target = NULL;
    ZSTD_DCtx *dctx = NULL;
    ZSTD_outBuffer out;
    int result = SD_SDK_DECODE_ERROR_GENERAL_ERROR_;

    if (p->use_callback && !p->callback_function)
        return SD_SDK_DECODE_ERROR_NO_CALLBACK_PTR_;
    source = read_path_field(p->sourcefile_path, &source_size);
    delta = read_path_field(p->securedelta_path, &delta_size);
    if (!source || !delta) {
        result = SD_SDK_DECODE_ERROR_INITIALIZATION_;
        goto end;
    }
    if (delta_size < sizeof(sd_delta_header) || memcmp(delta, SD_DELTA_MAGIC, 4) != 0)
        goto end;
    frame = delta + sizeof(sd_delta_header);
    frame_size = delta_size - sizeof(sd_delta_header);
    target_size = ZSTD_getFrameContentSize(frame, frame_size);
    if (target_size == ZSTD_CONTENTSIZE_ERROR || target_size == ZSTD_CONTENTSIZE_UNKNOWN
        || !(target = malloc(target_size ? (size_t)target_size : 1)) || !(dctx = ZSTD_createDCtx()))
        goto end;
    ZSTD_DCtx_setParameter(dctx, ZSTD_d_windowLogMax, ZSTD_dParam_getBounds(ZSTD_d_windowLogMax).upperBound);
    ZSTD_DCtx_refPrefix(dctx, source, source_size);

    /* A delta made against another source fails here, most often on the frame's checksum. */
    out = (ZSTD_outBuffer){ target, (size_t)target_size, 0 };
    while (left != 0 && done < frame_size) {
        ZSTD_inBuffer in = { frame + done, frame_size - done < SD_STEP ? frame_size - done : SD_STEP, 0 };
        left = ZSTD_decompressStream(dctx, &out, &in);
        if (ZSTD_isError(left) || (in.pos == 0 && left != 0))
            goto end;
        done += in.pos;
        if (p->use_callback)
            p->callback_function(sd_progress(done, frame_size), p->callback_p_user_data, p->callback_user_hwnd);
    }
    if (left == 0 && out.pos == target_size
        && write_path_field(p->new_targetfile_path, "", 0, target, out.pos))
        result = SD_SDK_DECODE_NO_ERROR_;
end:
    ZSTD_freeDCtx(dctx);
    free(target);
    free(delta);
    free(source);
    return result;
}
