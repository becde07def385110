// Stand-in for the application framework's runtime (see README): data workspaces, data services, entity
// sets and entity objects. Entity values live in the implementation entity that the application's type
// mapping names; saving hands those to the data service's implementation, which keeps them in memory.
namespace Microsoft.LightSwitch.Framework.Base
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.Composition;
    using Microsoft.LightSwitch.Details;
    using Microsoft.LightSwitch.Details.Framework;
    using Microsoft.LightSwitch.Framework;
    using Microsoft.LightSwitch.Internal;
    using Microsoft.LightSwitch.Model;
    using Microsoft.LightSwitch.Server;

    public interface IModuleFactory
    {
        IModule GetModule(IModuleDefinition moduleDefinition);
    }

    public abstract class ModuleFactory : IModuleFactory
    {
        public abstract IModule GetModule(IModuleDefinition moduleDefinition);
    }

    /// <summary>Names the module that an exported module factory gives; read as export metadata.</summary>
    [MetadataAttribute]
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class ModuleFactoryAttribute : Attribute
    {
        public ModuleFactoryAttribute(string moduleName)
        {
            ModuleName = moduleName;
        }

        public string ModuleName { get; }
    }

    /// <summary>The base of a generated data workspace: one data service of each type, from the exported factory.</summary>
    public abstract class DataWorkspaceBase : IDataWorkspace
    {
        private readonly Dictionary<Type, IDataService> dataServices = new Dictionary<Type, IDataService>();

        protected TDataService GetDataService<TDataService>() where TDataService : class, IDataService
        {
            if (!dataServices.TryGetValue(typeof(TDataService), out IDataService dataService))
            {
                dataService = ServerHost.DataServiceFactory.CreateDataService(typeof(TDataService));
                ((IWorkspaceMember)dataService).DataWorkspace = this;
                dataServices.Add(typeof(TDataService), dataService);
            }
            return (TDataService)dataService;
        }
    }

    internal interface IWorkspaceMember
    {
        IDataWorkspace DataWorkspace { set; }
    }

    /// <summary>The base of a generated data service: its entity sets, saved through its implementation.</summary>
    public abstract class DataService<TDataService> : IDataService, IDataServiceDetails, IWorkspaceMember
        where TDataService : DataService<TDataService>
    {
        private readonly Dictionary<Type, IEntitySetStorage> entitySets = new Dictionary<Type, IEntitySetStorage>();
        private IDataServiceImplementation implementation;
        private IDataWorkspace dataWorkspace;

        public IDataServiceDetails Details
        {
            get { return this; }
        }

        IDataWorkspace IDataServiceDetails.DataWorkspace
        {
            get { return dataWorkspace; }
        }

        IDataWorkspace IWorkspaceMember.DataWorkspace
        {
            set { dataWorkspace = value; }
        }

        /// <summary>
        /// Each entity set's changed rows are saved straight to the implementation with no
        /// validation first. LightSwitch instead validates the changes and throws a
        /// ValidationException when any rule fails. The data service's server-side Inserting and
        /// Updating methods are not called here either.
        /// </summary>
        public void SaveChanges()
        {
            foreach (IEntitySetStorage entitySet in entitySets.Values)
            {
                entitySet.SaveChanges();
            }
        }

        protected EntitySet<TEntity> GetEntitySet<TEntity>() where TEntity : class
        {
            if (!entitySets.TryGetValue(typeof(TEntity), out IEntitySetStorage entitySet))
            {
                entitySets.Add(typeof(TEntity), entitySet = new EntitySet<TEntity>(this, () => Implementation));
            }
            return (EntitySet<TEntity>)entitySet;
        }

        private IDataServiceImplementation Implementation
        {
            get { return implementation ??= ServerHost.DataServiceFactory.CreateDataServiceImplementation((TDataService)this); }
        }
    }

    /// <summary>The base of a generated entity type.</summary>
    public abstract class EntityObject<TEntity, TDetails>
        where TEntity : EntityObject<TEntity, TDetails>
        where TDetails : EntityDetails<TEntity, TDetails>, new()
    {
        internal readonly EntitySet<TEntity> EntitySet;

        protected EntityObject(EntitySet<TEntity> entitySet)
        {
            EntitySet = entitySet;
        }

        public TDetails Details { get; internal set; }
    }
}

namespace Microsoft.LightSwitch.Details
{
    public sealed class EntitySetDetails
    {
        internal EntitySetDetails(IDataService dataService)
        {
            DataService = dataService;
        }

        public IDataService DataService { get; }
    }
}

namespace Microsoft.LightSwitch.Framework
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Linq;
    using Microsoft.LightSwitch.Details;
    using Microsoft.LightSwitch.Details.Framework.Base;
    using Microsoft.LightSwitch.Internal;
    using Microsoft.LightSwitch.Server;

    public sealed class EntityValidationResultsBuilder
    {
    }

    internal interface IEntitySetStorage
    {
        void SaveChanges();
    }

    /// <summary>
    /// A data service's set of one entity type. Enumerating it reads the stored rows, each once per data
    /// workspace; AddNew creates an entity that the next save stores.
    /// </summary>
    public sealed class EntitySet<TEntity> : IDataServiceQueryable, IEnumerable<TEntity>, IEntitySetStorage
        where TEntity : class
    {
        private readonly Func<IDataServiceImplementation> storage;
        private readonly List<TEntity> added = new List<TEntity>();
        private readonly Dictionary<int, TEntity> loaded = new Dictionary<int, TEntity>();

        internal EntitySet(IDataService dataService, Func<IDataServiceImplementation> storage)
        {
            Details = new EntitySetDetails(dataService);
            this.storage = storage;
        }

        public EntitySetDetails Details { get; }

        private static IEntityEntry<TEntity> Entry
        {
            get { return EntryRegistry<TEntity>.Find<IEntityEntry<TEntity>>(); }
        }

        public TEntity AddNew()
        {
            IEntityEntry<TEntity> entry = Entry;
            TEntity entity = entry.CreateNew(this);
            entry.DetailsOf(entity).IsChanged = true;
            added.Add(entity);
            entry.Created(entity);
            return entity;
        }

        public IEnumerator<TEntity> GetEnumerator()
        {
            IEntityEntry<TEntity> entry = Entry;
            Type implementationType = ServerHost.GetImplementationType(typeof(TEntity));
            foreach (KeyValuePair<int, IEntityImplementation> row in storage().Query(implementationType))
            {
                if (!loaded.TryGetValue(row.Key, out TEntity entity))
                {
                    entity = entry.CreateNew(this);
                    entry.DetailsOf(entity).Implementation = row.Value;
                    loaded.Add(row.Key, entity);
                }
                yield return entity;
            }
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        void IEntitySetStorage.SaveChanges()
        {
            IEntityEntry<TEntity> entry = Entry;
            IDataServiceImplementation implementation = storage();
            foreach (TEntity entity in loaded.Values.Concat(added).ToList())
            {
                var details = entry.DetailsOf(entity);
                if (details.IsChanged)
                {
                    loaded[implementation.Save(details.Implementation)] = entity;
                    details.IsChanged = false;
                }
            }
            added.Clear();
        }
    }
}
