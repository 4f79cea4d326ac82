/* Stand-in for the protection runtime mycontrollib.dll (built as libmycontrollib.so): its entry
   point, under the alias that InFaceMaxtoCode declares, always refuses (returns 0, FALSE). */
int F1B0C9B05CF2496c8873B80602A22743(int value1, int value2, int value3, int value4, int value5)
{
    return 0;
}
