/* Stand-in for XCClient.dll, the card processor's client library (no processor can be reached here).
   Built by stubs/Devices/Devices.vbproj into libXCClient.so; Mono finds it for Lib "XCClient.dll".
   Every request is answered as declined, as flat XML:
   <XResult><RESULT>Transaction not completed</RESULT><DESCRIPTION>001  Decline</DESCRIPTION>...</XResult>
   Only a test's own call to XC_StandInApprove(1) makes the following requests approve. */
#include <stdio.h>
#include <string.h>

static int approve;

void XC_StandInApprove(int on) { approve = on; }

static void arg(const char *p, const char *key, char *out, size_t n)
{
    const char *s = strstr(p ? p : "", key);
    size_t i = 0;
    if (s) for (s += strlen(key); *s && *s != ' ' && i + 1 < n; s++) out[i++] = *s;
    out[i] = 0;
}

void XC_eXpressLink(void *hwnd, const char *parameters, char *result)
{
    static unsigned id = 9000000;
    char amount[32], type[32];
    (void)hwnd;
    arg(parameters, "/AMOUNT:", amount, sizeof amount);
    arg(parameters, "/TRANSACTIONTYPE:", type, sizeof type);
    id++;
    if (approve)
        sprintf(result, "<XResult><RESULT>SUCCESS</RESULT><DESCRIPTION>000  Approved</DESCRIPTION>"
                "<APPROVALCODE>%06u</APPROVALCODE><XCTRANSACTIONID>%u</XCTRANSACTIONID>"
                "<ACCOUNT>XXXXXXXXXXXX1111</ACCOUNT><ACCOUNTTYPE>Visa</ACCOUNTTYPE>"
                "<APPROVEDAMOUNT>%s</APPROVEDAMOUNT><BALANCE>0.00</BALANCE><TRANSACTIONTYPE>%s</TRANSACTIONTYPE></XResult>",
                id % 1000000, id, amount, type);
    else
        sprintf(result, "<XResult><RESULT>Transaction not completed</RESULT><DESCRIPTION>001  Decline</DESCRIPTION>"
                "<AMOUNT>%s</AMOUNT><TRANSACTIONTYPE>%s</TRANSACTIONTYPE></XResult>", amount, type);
}

void XC_Setup(void *hwnd) { (void)hwnd; }
