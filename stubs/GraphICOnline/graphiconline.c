/*
 * Stand-in for the Windows DLL GraphICOnline.dll, the online licence file library that 046_SLManager calls.
 * It is not that library: it keeps the 9020-byte block that SLManager's OnlineInfo parses as a plain file,
 * with no encoding of its own, and it grants nothing. Mono maps the DllImport lines here (SLManager's
 * App.config, dllmap); the calling code stays as it is. Only the functions called are here.
 *
 *   OnReadOnlineLicenseFile(buffer)  fills the buffer from the file
 *   OnSaveOnlineLicenseFile(buffer)  writes the buffer to the file
 *
 * The file: $GRAPHICONLINE_LICENSE_FILE, else $HOME/GraphICOnline.lic.
 * Return codes (SydatoSafeUtils.GetErrorMessage words them): 0 done, 14 there is no licence file yet (the
 * buffer comes back blank), 2 the file cannot be read or is not 9020 bytes long, 3 it cannot be written.
 */
#include <errno.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define EXPORT __attribute__((visibility("default")))
#define ONLINE_FILE_SIZE 9020

static const char *license_file(void)
{
    static char path[4096];
    const char *file = getenv("GRAPHICONLINE_LICENSE_FILE");
    if (file && *file)
        return file;
    snprintf(path, sizeof path, "%s/GraphICOnline.lic", getenv("HOME") ? getenv("HOME") : ".");
    return path;
}

EXPORT int OnReadOnlineLicenseFile(unsigned char *auth)
{
    FILE *f = fopen(license_file(), "rb");
    size_t n;
    memset(auth, 0, ONLINE_FILE_SIZE);
    if (!f)
        return errno == ENOENT ? 14 : 2;
    n = fread(auth, 1, ONLINE_FILE_SIZE, f);
    fclose(f);
    return n == ONLINE_FILE_SIZE ? 0 : 2;
}

EXPORT int OnSaveOnlineLicenseFile(const unsigned char *auth)
{
    FILE *f = fopen(license_file(), "wb");
    size_t n;
    if (!f)
        return 3;
    n = fwrite(auth, 1, ONLINE_FILE_SIZE, f);
    return (fclose(f) == 0 && n == ONLINE_FILE_SIZE) ? 0 : 3;
}
