/*
 * Stand-in for the Windows shell (shell32.dll), which Linux lacks.
 * SmartPostal's version dialog (SystemVersion) asks it for the program's icon;
 * this one finds no icon and returns 0, so the dialog shows the standard
 * application icon and goes on. Built as libshell32.so beside the program.
 */
void *SHGetFileInfo(const char *pszPath, int dwFileAttributes, void *psfi,
                    int cbFileInfo, int uFlags)
{
    return 0;
}
