/* STAND-IN for drfilter.dll, the paint program's native filter library (a Windows DLL), built as
   libdrfilter.so: only the functions that the filters declare. */
#include <math.h>



/* ---- Fast_BlurChannel (used by 006) ---- */




/* ---- noise2, noise3 (used by 007) ---- */

