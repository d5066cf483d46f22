/*
 * Stand-in for the Windows shell's shell32.dll on Linux: only FindExecutable, which
 * frmMATBAT.FindExecutableFile calls to ask which program opens a file.
 * Built into libshell32.so (README) and found by Mono through LD_LIBRARY_PATH.
 *
 * Windows' contract: above 32 with the program's path in lpResult when a program opens the
 * file, 2 when the file is missing, 31 when no program is associated. On this machine a file
 * is run when it is executable: the program is the interpreter on its "#!" line, or the file
 * itself.
 */
#include <stdio.h>
#include <string.h>
#include <unistd.h>

#define SE_ERR_FNF 2
#define SE_ERR_NOASSOC 31
#define RESULT_MAX 255

int FindExecutable(const char *lpFile, const char *lpDirectory, char *lpResult)
{
    char path[4096];
    char line[RESULT_MAX + 1] = "";
    char *program = path;
    FILE *f;
    size_t i;

    (void)lpDirectory;
    /* The path comes as the code wrote it, with '\' separators. */
    for (i = 0; lpFile[i] != '\0' && i < sizeof(path) - 1; i++)
        path[i] = lpFile[i] == '\\' ? '/' : lpFile[i];
    path[i] = '\0';

    if (access(path, F_OK) != 0)
        return SE_ERR_FNF;
    if (access(path, X_OK) != 0)
        return SE_ERR_NOASSOC;

    f = fopen(path, "r");
    if (f != NULL) {
        if (fgets(line, sizeof(line), f) != NULL && strncmp(line, "#!", 2) == 0) {
            program = line + 2 + strspn(line + 2, " \t");
            program[strcspn(program, " \t\r\n")] = '\0';
        }
        fclose(f);
    }
    strncpy(lpResult, program, RESULT_MAX - 1);
    lpResult[RESULT_MAX - 1] = '\0';
    return 42;
}
