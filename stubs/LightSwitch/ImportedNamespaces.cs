// Stand-in for the application framework's runtime (see README). The screen's code imports these
// namespaces but calls nothing in them; each holds one empty class so that the namespace exists.
namespace Microsoft.LightSwitch.Client.Internal
{
    public static class ClientInternalNamespace
    {
    }
}

namespace Microsoft.LightSwitch.Client.Internal.Details
{
    public static class ClientInternalDetailsNamespace
    {
    }
}

namespace Microsoft.LightSwitch.Presentation
{
    public static class PresentationNamespace
    {
    }
}

namespace Microsoft.LightSwitch.Presentation.Extensions
{
    public static class PresentationExtensionsNamespace
    {
    }
}
