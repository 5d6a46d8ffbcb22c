/*
 * Declares an empty Drawing class; within CommonFrontEnd.Model.Profiling, the simple name System
 * resolves to this nested namespace.
 */
namespace CommonFrontEnd.Model.Profiling.System
{
    public class Drawing
    {
        public Drawing() { }
    }
}
