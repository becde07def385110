// Stand-in for the application framework's runtime (see README): the interfaces and attributes that
// the application's generated code names, each in the namespace it names it in.
namespace Microsoft.LightSwitch
{
    using System.Collections;
    using Microsoft.LightSwitch.Details;

    public interface IDataService
    {
        IDataServiceDetails Details { get; }
    }

    /// <summary>A query over a data service's rows; enumerating it runs it.</summary>
    public interface IDataServiceQueryable : IEnumerable
    {
    }

    public interface IDataWorkspace
    {
    }

    public interface IModule
    {
    }

    public interface IUser
    {
        string Name { get; }
    }

    public interface IApplication<TDataWorkspace> where TDataWorkspace : IDataWorkspace
    {
        IUser User { get; }
    }
}

namespace Microsoft.LightSwitch.Details
{
    public interface IDataServiceDetails
    {
        IDataWorkspace DataWorkspace { get; }
    }
}

namespace Microsoft.LightSwitch.Details.Client
{
    public interface IScreenDetails
    {
        IDataWorkspace DataWorkspace { get; }
    }
}

namespace Microsoft.LightSwitch.Model
{
    using System.Collections.Generic;
    using System.Resources;
    using System.Xml.Linq;

    public interface IModuleDefinition
    {
        string Name { get; }

        /// <summary>The model fragments the module's loader gave, read as XML.</summary>
        IList<XElement> Fragments { get; }

        ResourceManager ResourceManager { get; }
    }

    public interface IServiceApplicationDefinition
    {
        IList<IModuleDefinition> Modules { get; }
    }

    internal sealed class ModuleDefinition : IModuleDefinition
    {
        public ModuleDefinition(string name, ResourceManager resourceManager)
        {
            Name = name;
            ResourceManager = resourceManager;
        }

        public string Name { get; }

        public IList<XElement> Fragments { get; } = new List<XElement>();

        public ResourceManager ResourceManager { get; }
    }

    internal sealed class ServiceApplicationDefinition : IServiceApplicationDefinition
    {
        public IList<IModuleDefinition> Modules { get; } = new List<IModuleDefinition>();
    }
}

namespace Microsoft.LightSwitch.Runtime
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.Composition;
    using System.IO;
    using System.Resources;
    using Microsoft.LightSwitch.Internal;

    public interface IModuleDefinitionLoader
    {
        ResourceManager GetModelResourceManager();

        IEnumerable<Stream> LoadModelFragments();
    }

    /// <summary>Names the module whose model an exported loader loads; read as export metadata.</summary>
    [MetadataAttribute]
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class ModuleDefinitionLoaderAttribute : Attribute
    {
        public ModuleDefinitionLoaderAttribute(string moduleName)
        {
            ModuleName = moduleName;
        }

        public string ModuleName { get; }
    }

    public interface IDataServiceFactory
    {
        IDataService CreateDataService(Type dataServiceType);

        IDataServiceImplementation CreateDataServiceImplementation<TDataService>(TDataService dataService)
            where TDataService : class, IDataService;
    }
}

namespace Microsoft.LightSwitch.Internal
{
    using System;
    using System.Collections.Generic;

    /// <summary>The storage-side object behind an entity, holding its stored values.</summary>
    public interface IEntityImplementation
    {
    }

    public interface ITypeMappingProvider
    {
        Type GetImplementationType(Type definitionType);
    }

    /// <summary>The storage behind a data service.</summary>
    public interface IDataServiceImplementation
    {
        /// <summary>The stored rows of one implementation type, keyed by their Id.</summary>
        IEnumerable<KeyValuePair<int, IEntityImplementation>> Query(Type implementationType);

        /// <summary>Stores the row and returns its Id, giving a new row the next one.</summary>
        int Save(IEntityImplementation row);
    }
}

namespace Microsoft.LightSwitch.Threading
{
    /// <summary>Where server logic runs; this stand-in runs it on the calling thread.</summary>
    public interface IDispatcher
    {
    }

    internal sealed class CallingThreadDispatcher : IDispatcher
    {
    }
}
