/*
 * Declares an ETemplatePI implementation with only an int field set to zero, and sets the assembly
 * version and type-library origin attributes.
 */
using System.Runtime.InteropServices;
using System.Reflection;
[assembly : AssemblyVersionAttribute("300.13.0.0")]
[assembly : ImportedFromTypeLib("Arena")]
namespace Arena{
  [ClassInterface(ClassInterfaceType.None)]
  sealed internal class ETemplatePI_SinkHelper : ETemplatePI
  {
    public int m_dwCookie;
    internal ETemplatePI_SinkHelper()
    {
      m_dwCookie = 0;
    }
  }
}
