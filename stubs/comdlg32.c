/* Stand-in for Windows' comdlg32.dll, which is not to be had here. Its GetOpenFileNameA shows a
 * file-selection dialog through zenity. src/MDBVersionChecker.vbproj builds it into
 * libcomdlg32.so beside the program, where Mono finds it for "comdlg32.dll". */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/wait.h>
#include <unistd.h>

/* OPENFILENAME as modCommandLine declares it: strings as char*, handles as 32-bit ints. */
typedef struct {
    int lStructSize, hwndOwner, hInstance;
    char *lpstrFilter, *lpstrCustomFilter;
    int nMaxCustFilter, nFilterIndex;
    char *lpstrFile;
    int nMaxFile;
    char *lpstrFileTitle;
    int nMaxFileTitle;
    char *lpstrInitialDir, *lpstrTitle;
    int flags;
    short nFileOffset, nFileExtension;
    char *lpstrDefExt;
    int lCustData, lpfnHook;
    char *lpTemplateName;
} OPENFILENAME;

/* Returns 1 with the chosen path in lpstrFile (at most nMaxFile bytes, NUL-ended), or 0 when
 * the dialog is cancelled. */
int GetOpenFileNameA(OPENFILENAME *op)
{
    char title[1024], folder[4096], filter[1024], path[4096];
    char *argv[6] = {"zenity", "--file-selection"};
    const char *pattern;
    int argc = 2, fds[2];
    size_t len = 0;
    ssize_t n;
    pid_t pid;

    if (op->lpstrTitle) {
        snprintf(title, sizeof title, "--title=%s", op->lpstrTitle);
        argv[argc++] = title;
    }
    if (op->lpstrInitialDir && *op->lpstrInitialDir) {
        snprintf(folder, sizeof folder, "--filename=%s/", op->lpstrInitialDir);
        argv[argc++] = folder;
    }
    /* The filter holds NUL-ended pairs of a description and a pattern; the first pair is used.
     * Mono's marshaller keeps the string's length but ends its text at the first NUL, so there
     * the pattern arrives empty and the dialog shows every file. */
    pattern = op->lpstrFilter && *op->lpstrFilter ? op->lpstrFilter + strlen(op->lpstrFilter) + 1 : "";
    if (*pattern) {
        snprintf(filter, sizeof filter, "--file-filter=%s | %s", op->lpstrFilter, pattern);
        argv[argc++] = filter;
    }
    argv[argc] = NULL;

    if (pipe(fds) != 0 || (pid = fork()) < 0)
        return 0;
    if (pid == 0) {
        dup2(fds[1], STDOUT_FILENO);
        close(fds[0]);
        close(fds[1]);
        setenv("GSETTINGS_BACKEND", "memory", 1); /* no dconf service here */
        execvp(argv[0], argv);
        _exit(127);
    }
    close(fds[1]);
    while (len < sizeof path - 1 && (n = read(fds[0], path + len, sizeof path - 1 - len)) > 0)
        len += n;
    close(fds[0]);
    waitpid(pid, NULL, 0);

    /* zenity prints the chosen path and a newline, and nothing when cancelled. */
    while (len > 0 && path[len - 1] == '\n')
        len--;
    if (len == 0 || op->lpstrFile == NULL || op->nMaxFile <= 0)
        return 0;
    if (len > (size_t)op->nMaxFile - 1)
        len = op->nMaxFile - 1;
    memcpy(op->lpstrFile, path, len);
    op->lpstrFile[len] = '\0';
    return 1;
}
