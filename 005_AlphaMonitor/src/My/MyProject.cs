namespace AlphaMonitor.My {
    /// <summary>
    /// What a Visual Basic project's My namespace gives: the shared Computer object.
    /// </summary>
    internal static class MyProject {
        internal static MyComputer Computer { get; } = new MyComputer();
    }
}
