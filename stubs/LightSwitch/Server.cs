// Stand-in for the application framework's server runtime (see README): it composes the application's
// exported parts with MEF, creates the application through its factory, and keeps saved rows in memory
// in place of the intrinsic SQL database.
namespace Microsoft.LightSwitch.Server
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.Composition.Hosting;
    using System.IO;
    using System.Linq;
    using System.Reflection;
    using System.Xml.Linq;
    using Microsoft.LightSwitch.Framework.Base;
    using Microsoft.LightSwitch.Internal;
    using Microsoft.LightSwitch.Model;
    using Microsoft.LightSwitch.Runtime;
    using Microsoft.LightSwitch.ServerGenerated;
    using Microsoft.LightSwitch.Threading;

    public interface IServerApplication
    {
        IDataWorkspace CreateDataWorkspace();
    }

    /// <summary>Starts an application and holds what it runs on.</summary>
    public static class ServerHost
    {
        private static CompositionContainer container;

        /// <summary>The running application, created through its exported factory.</summary>
        public static IServerApplication Application { get; private set; }

        /// <summary>The running application's modules, by the names their definitions carry.</summary>
        public static IReadOnlyDictionary<string, IModule> Modules { get; private set; }

        internal static IntrinsicStore Store { get; private set; }

        internal static IDataServiceFactory DataServiceFactory
        {
            get { return container.GetExportedValue<IDataServiceFactory>(); }
        }

        public static IServerApplication Start(Assembly applicationAssembly)
        {
            container = new CompositionContainer(new AssemblyCatalog(applicationAssembly));
            Store = new IntrinsicStore();
            var definition = new ServiceApplicationDefinition();
            foreach (var loader in container.GetExports<IModuleDefinitionLoader, IDictionary<string, object>>())
            {
                var module = new ModuleDefinition((string)loader.Metadata["ModuleName"], loader.Value.GetModelResourceManager());
                foreach (Stream fragment in loader.Value.LoadModelFragments())
                {
                    using (fragment)
                    {
                        module.Fragments.Add(XElement.Load(fragment));
                    }
                }
                definition.Modules.Add(module);
            }
            Application = container.GetExportedValue<IServerApplicationFactory>().CreateApplication(definition, new CallingThreadDispatcher());
            var factories = container.GetExports<IModuleFactory, IDictionary<string, object>>();
            Modules = definition.Modules.ToDictionary(
                m => m.Name,
                m => factories.Single(f => (string)f.Metadata["ModuleName"] == m.Name).Value.GetModule(m));
            return Application;
        }

        /// <summary>The implementation type that the exported type mappings give, or null.</summary>
        internal static Type GetImplementationType(Type definitionType)
        {
            return container?.GetExportedValues<ITypeMappingProvider>()
                .Select(p => p.GetImplementationType(definitionType))
                .FirstOrDefault(t => t != null);
        }
    }

    /// <summary>The base of a generated application: the server application, its module and its IApplication.</summary>
    public abstract class ServerApplication<TDataWorkspace> : IServerApplication, IModule, IApplication<TDataWorkspace>
        where TDataWorkspace : IDataWorkspace, new()
    {
        /// <summary>
        /// The dispatcher is ignored here, so server logic runs on the calling thread, whereas the
        /// real runtime invokes server logic through the dispatcher it is given.
        /// </summary>
        protected ServerApplication(IServiceApplicationDefinition applicationDefinition, IDispatcher logicDispatcher)
        {
            ApplicationDefinition = applicationDefinition;
        }

        public IServiceApplicationDefinition ApplicationDefinition { get; }

        /// <summary>The signed-in user: here the operating-system user running the program.</summary>
        public IUser User { get; } = new OperatingSystemUser();

        public IDataWorkspace CreateDataWorkspace()
        {
            return new TDataWorkspace();
        }

        private sealed class OperatingSystemUser : IUser
        {
            public string Name
            {
                get { return Environment.UserName; }
            }
        }
    }

    /// <summary>Rows saved by every data workspace of the running application, kept in memory.</summary>
    internal sealed class IntrinsicStore
    {
        /// <summary>
        /// Rows go in and come out as shallow MemberwiseClone copies, so changing a row object
        /// after saving or reading it leaves the stored one alone, though arrays such as RowVersion
        /// stay shared; no row version is set or checked here, unlike the intrinsic database.
        /// </summary>
        private static readonly MethodInfo Copy = typeof(object).GetMethod("MemberwiseClone", BindingFlags.Instance | BindingFlags.NonPublic);

        private readonly Dictionary<Type, SortedDictionary<int, IEntityImplementation>> tables = new Dictionary<Type, SortedDictionary<int, IEntityImplementation>>();

        public List<KeyValuePair<int, IEntityImplementation>> Read(Type implementationType)
        {
            lock (tables)
            {
                return Table(implementationType).Select(r => new KeyValuePair<int, IEntityImplementation>(r.Key, (IEntityImplementation)Copy.Invoke(r.Value, null))).ToList();
            }
        }

        public int Write(IEntityImplementation row)
        {
            lock (tables)
            {
                var table = Table(row.GetType());
                PropertyInfo key = row.GetType().GetProperty("Id");
                int id = (int)key.GetValue(row);
                // An Id of 0 marks a new row and gets the largest stored key plus one, so keys 1,
                // 2 and 5 give 6 and an empty table gives 1; a nonzero Id adds or overwrites the
                // row under that key.
                if (id == 0)
                {
                    id = table.Count == 0 ? 1 : table.Keys.Last() + 1;
                    key.SetValue(row, id);
                }
                table[id] = (IEntityImplementation)Copy.Invoke(row, null);
                return id;
            }
        }

        private SortedDictionary<int, IEntityImplementation> Table(Type implementationType)
        {
            if (!tables.TryGetValue(implementationType, out var table))
            {
                tables[implementationType] = table = new SortedDictionary<int, IEntityImplementation>();
            }
            return table;
        }
    }
}

namespace Microsoft.LightSwitch.ServerGenerated
{
    using Microsoft.LightSwitch.Model;
    using Microsoft.LightSwitch.Server;
    using Microsoft.LightSwitch.Threading;

    public interface IServerApplicationFactory
    {
        IServerApplication CreateApplication(IServiceApplicationDefinition applicationDefinition, IDispatcher logicDispatcher);
    }
}

namespace Microsoft.LightSwitch.ServerGenerated.Implementation
{
    using System;
    using System.Collections.Generic;
    using Microsoft.LightSwitch.Internal;
    using Microsoft.LightSwitch.Model;
    using Microsoft.LightSwitch.Runtime;
    using Microsoft.LightSwitch.Server;
    using Microsoft.LightSwitch.Threading;

    public abstract class ServerApplicationFactory : IServerApplicationFactory
    {
        IServerApplication IServerApplicationFactory.CreateApplication(IServiceApplicationDefinition applicationDefinition, IDispatcher logicDispatcher)
        {
            return CreateApplication(applicationDefinition, logicDispatcher);
        }

        protected abstract IServerApplication CreateApplication(IServiceApplicationDefinition applicationDefinition, IDispatcher logicDispatcher);
    }

    /// <summary>The base of the generated factory: it knows no data service type and refuses each.</summary>
    public abstract class DataServiceFactory : IDataServiceFactory
    {
        IDataService IDataServiceFactory.CreateDataService(Type dataServiceType)
        {
            return CreateDataService(dataServiceType);
        }

        IDataServiceImplementation IDataServiceFactory.CreateDataServiceImplementation<TDataService>(TDataService dataService)
        {
            return CreateDataServiceImplementation(dataService);
        }

        protected virtual IDataService CreateDataService(Type dataServiceType)
        {
            throw new ArgumentException("No data service of type " + dataServiceType + " is known.", nameof(dataServiceType));
        }

        protected virtual IDataServiceImplementation CreateDataServiceImplementation<TDataService>(TDataService dataService)
            where TDataService : class, IDataService
        {
            throw new ArgumentException("No data service implementation for " + typeof(TDataService) + " is known.", nameof(dataService));
        }
    }

    /// <summary>The base of a generated data service implementation: it reads and writes the intrinsic store.</summary>
    public abstract class DataServiceImplementation : IDataServiceImplementation
    {
        protected DataServiceImplementation(IDataService dataService)
        {
            DataService = dataService;
        }

        public IDataService DataService { get; }

        public IEnumerable<KeyValuePair<int, IEntityImplementation>> Query(Type implementationType)
        {
            return ServerHost.Store.Read(implementationType);
        }

        public int Save(IEntityImplementation row)
        {
            return ServerHost.Store.Write(row);
        }
    }
}
