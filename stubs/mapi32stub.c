/* Stand-in for Windows' Simple MAPI (MAPI32.DLL), which Mono reaches through the dllmap in PrimoPDF.exe.config.
   There is no mail client here: MAPISendMail writes each message it is handed (subject, body, and the path and
   name of each attachment) to its own file in the outbox folder $PRIMOPDF_OUTBOX (default ~/PrimoPDF-outbox). */
#include <stdio.h>
#include <stdlib.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

typedef struct {
    unsigned int reserved, flags, position;
    const char *path, *name;
    void *type;
} FileDesc;

typedef struct {
    unsigned int reserved;
    const char *subject, *noteText, *messageType, *dateReceived, *conversationID;
    unsigned int flags;
    void *originator;
    unsigned int recipCount;
    void *recips;
    unsigned int fileCount;
    FileDesc *files;
} Message;

#define SUCCESS_SUCCESS 0
#define MAPI_E_FAILURE 2
#define MAPI_E_ATTACHMENT_NOT_FOUND 11

static int sent;

unsigned int MAPILogon(void *uiParam, const char *profile, const char *password, unsigned int flags,
                       unsigned int reserved, void **session)
{
    *session = (void *)1;
    return SUCCESS_SUCCESS;
}

unsigned int MAPILogoff(void *session, void *uiParam, unsigned int flags, unsigned int reserved)
{
    return SUCCESS_SUCCESS;
}

unsigned int MAPISendMail(void *session, void *uiParam, Message *msg, unsigned int flags, unsigned int reserved)
{
    char dir[4096], name[4200];
    const char *outbox = getenv("PRIMOPDF_OUTBOX");
    if (outbox == NULL)
        snprintf(dir, sizeof dir, "%s/PrimoPDF-outbox", getenv("HOME") ? getenv("HOME") : ".");
    else
        snprintf(dir, sizeof dir, "%s", outbox);
    for (unsigned int i = 0; i < msg->fileCount; i++)
        if (access(msg->files[i].path, R_OK) != 0)
            return MAPI_E_ATTACHMENT_NOT_FOUND;
    mkdir(dir, 0777);
    snprintf(name, sizeof name, "%s/message-%ld-%d-%d.txt", dir, (long)time(NULL), (int)getpid(), ++sent);
    FILE *out = fopen(name, "w");
    if (out == NULL)
        return MAPI_E_FAILURE;
    fprintf(out, "Subject: %s\n", msg->subject ? msg->subject : "");
    for (unsigned int i = 0; i < msg->fileCount; i++)
        fprintf(out, "Attachment: %s (%s)\n", msg->files[i].path, msg->files[i].name ? msg->files[i].name : "");
    fprintf(out, "\n%s\n", msg->noteText ? msg->noteText : "");
    fclose(out);
    return SUCCESS_SUCCESS;
}
