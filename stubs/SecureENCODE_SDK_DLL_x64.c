/* Stand-in for the native encoder library the form loads, SecureENCODE_SDK_DLL_x64.dll, written
 * from the form's declarations. It writes the SecureDELTA file: the target as a delta against the
 * source, compressed by Debian's libzstd with the source as its reference, behind a header that
 * carries the form's version strings. XtremeDELTA mode takes zstd's stronger setting. */
#include <string.h>
#include <zstd.h>
#include "stub_common.h"

enum {
    SD_SDK_ENCODE_NO_ERROR_ = 0,
    SD_SDK_ENCODE_ERROR_INITIALIZATION_ = -1,
    SD_SDK_ENCODE_ERROR_NO_CALLBACK_PTR_ = -3
};

typedef int (*sd_encode_callback)(sd_callback_struct callback, void *p_user_data);

/* SD_SDK_SecureENCODE_Struct_PARAM: 1856 bytes on 64-bit. */
typedef struct {
    uint8_t use_xtreme_mode, use_callback, cpu_priority_level, reserved_0;
    uint32_t dwReserved;
    uint32_t source_major_version, source_minor_version, target_major_version, target_minor_version;
    uint8_t sourcefile_path[2 * SD_SDK_MAXPATH];
    uint8_t new_targetfile_path[2 * SD_SDK_MAXPATH];
    uint8_t securedelta_path[2 * SD_SDK_MAXPATH];
    uint8_t version_source[2 * SD_SDK_MAX_VER];
    uint8_t version_target[2 * SD_SDK_MAX_VER];
    void *callback_p_user_data;
    int64_t callback_user_hwnd;
    sd_encode_callback callback_function;
} sd_encode_param;

int SecureDELTA_SDK_SecureENCODE_Main_(sd_encode_param *p)
{
    size_t source_size, target_size, done = 0, capacity, left = 0;
    uint8_t *source, *target, *delta = NULL;
    ZSTD_CCtx *cctx = NULL;
    ZSTD_outBuffer out;
    sd_delta_header header;
    int window_log = ZSTD_cParam_getBounds(ZSTD_c_windowLog).lowerBound;
    int result = SD_SDK_ENCODE_ERROR_INITIALIZATION_;

    if (p->use_callback && !p->callback_function)
        return SD_SDK_ENCODE_ERROR_NO_CALLBACK_PTR_;
    source = read_path_field(p->sourcefile_path, &source_size);
    target = read_path_field(p->new_targetfile_path, &target_size);
    capacity = ZSTD_compressBound(target_size);
    if (!source || !target || !(delta = malloc(capacity)) || !(cctx = ZSTD_createCCtx()))
        goto end;

    /* The window reaches back over the whole source, which the frame uses as its prefix. */
    while (window_log < ZSTD_cParam_getBounds(ZSTD_c_windowLog).upperBound
           && ((size_t)1 << window_log) < source_size + target_size)
        window_log++;
    ZSTD_CCtx_setParameter(cctx, ZSTD_c_compressionLevel, p->use_xtreme_mode ? 19 : 3);
    if (p->use_xtreme_mode)
        ZSTD_CCtx_setParameter(cctx, ZSTD_c_enableLongDistanceMatching, 1);
    ZSTD_CCtx_setParameter(cctx, ZSTD_c_windowLog, window_log);
    ZSTD_CCtx_setParameter(cctx, ZSTD_c_checksumFlag, 1);
    ZSTD_CCtx_setPledgedSrcSize(cctx, target_size);
    ZSTD_CCtx_refPrefix(cctx, source, source_size);

    out = (ZSTD_outBuffer){ delta, capacity, 0 };
    do {
        ZSTD_inBuffer in = { target + done, target_size - done < SD_STEP ? target_size - done : SD_STEP, 0 };
        ZSTD_EndDirective mode = done + in.size == target_size ? ZSTD_e_end : ZSTD_e_continue;
        do {
            left = ZSTD_compressStream2(cctx, &out, &in, mode);
        } while (!ZSTD_isError(left) && (in.pos < in.size || (mode == ZSTD_e_end && left != 0)));
        if (ZSTD_isError(left))
            goto end;
        done += in.size;
        if (p->use_callback)
            p->callback_function(sd_progress(done, target_size), p->callback_p_user_data);
    } while (done < target_size);

    memcpy(header.magic, SD_DELTA_MAGIC, sizeof header.magic);
    memcpy(header.version_source, p->version_source, sizeof header.version_source);
    memcpy(header.version_target, p->version_target, sizeof header.version_target);
    if (write_path_field(p->securedelta_path, &header, sizeof header, delta, out.pos))
        result = SD_SDK_ENCODE_NO_ERROR_;
end:
    ZSTD_freeCCtx(cctx);
    free(delta);
    free(target);
    free(source);
    return result;
}
