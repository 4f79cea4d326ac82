/* Stand-in for mycontrollib.dll, the protection runtime that InFaceMaxtoCode calls, built as
   libmycontrollib.so so that Mono finds it. It only exports the entry point under the alias
   that InFaceMaxtoCode declares, and always refuses: it returns 0 (FALSE). */
int F1B0C9B05CF2496c8873B80602A22743(int value1, int value2, int value3, int value4, int value5)
{
    (void)value1; (void)value2; (void)value3; (void)value4; (void)value5;
    return 0;
}
