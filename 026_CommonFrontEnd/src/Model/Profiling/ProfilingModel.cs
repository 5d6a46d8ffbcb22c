/*
 * Declares an empty internal ProfilingModel and an internal ProfilingPropertyModel that holds one
 * string property over a private field.
 */
namespace CommonFrontEnd.Model.Profiling
{
    class ProfilingModel
    {
    }
}

namespace CommonFrontEnd.Model.Profiling
{
    class ProfilingPropertyModel
    {
        private string MyPropertyP;

        public string MyProperty
        {
            get { return MyPropertyP; }
            set { MyPropertyP = value; }
        }
    }
}
