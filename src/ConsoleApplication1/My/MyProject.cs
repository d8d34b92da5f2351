namespace ConsoleApplication1.My
{
    // The My object of this console program; Module1 reads Application.Info.DirectoryPath.
    internal static class MyProject
    {
        private static readonly MyApplication application = new MyApplication();

        internal static MyApplication Application
        {
            get { return application; }
        }
    }
}
