/* Stand-in for the terminal's CBaseWnd.dll (loaded as libCBaseWnd.so): the operation log and the
 * message box that CBaseCommon.vb declares. The log is the file named by CBASE_MOLOG (default
 * MoLog.txt in the working folder); a message box has no one to answer it here, so it is written
 * to standard error and the log (with its style), and answers its first button. */
#include <stdio.h>
#include <stdlib.h>
#include <time.h>

static FILE *open_log(void)
{
    const char *name = getenv("CBASE_MOLOG");
    FILE *log = fopen(name && *name ? name : "MoLog.txt", "a");
    if (log) {
        char stamp[32];
        time_t now = time(NULL);
        strftime(stamp, sizeof stamp, "%Y-%m-%d %H:%M:%S", localtime(&now));
        fprintf(log, "%s\t", stamp);
    }
    return log;
}

static const char *text_of(const char *s)
{
    return s ? s : "";
}

int CBasePrintMoLog(int event_id, int log_attr, const char *src, const char *job_name,
                    const char *message, int value)
{
    FILE *log = open_log();
    if (!log)
        return 0;
    fprintf(log, "%d\t%c\t%s\t%s\t%s\t%d\n", event_id, log_attr, text_of(src), text_of(job_name),
            text_of(message), value);
    fclose(log);
    return 1;
}

int CBaseMessageBox(void *hwnd, const char *text, const char *caption, unsigned int type)
{
    /* MB_OK, MB_OKCANCEL, MB_ABORTRETRYIGNORE, MB_YESNOCANCEL, MB_YESNO, MB_RETRYCANCEL:
     * IDOK, IDOK, IDABORT, IDYES, IDYES, IDRETRY */
    static const int first_button[] = {1, 1, 3, 6, 6, 4};
    unsigned int buttons = type & 0xF;
    FILE *log = open_log();
    fprintf(stderr, "%s: %s\n", text_of(caption), text_of(text));
    if (log) {
        fprintf(log, "MessageBox\t0x%x\t%s\t%s\n", type, text_of(caption), text_of(text));
        fclose(log);
    }
    return buttons < 6 ? first_button[buttons] : 1;
}
