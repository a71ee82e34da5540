namespace dllConvertDBLesson
{
    public class Class1
    {
        public bool ConvertDatabase(string mdbFilepath)
        {
            return false;
        }
    }
}
