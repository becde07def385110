// Stand-in for the application framework's runtime (see README): the details machinery behind generated
// entities. A generated details class hands the runtime its entries from its static constructors; the
// runtime finds them there and calls them where it creates, reads and writes entities.
namespace Microsoft.LightSwitch.Details.Framework.Base
{
    using System.Runtime.CompilerServices;

    public delegate void DetailsCallback<TDetails, TData>(TDetails details, ref TData data, object state);

    /// <summary>Hands the callback a reference to a details object's per-instance field for one property.</summary>
    public delegate void DetailsStub<TDetails, TData>(DetailsCallback<TDetails, TData> callback, TDetails details, object state);

    /// <summary>A property's entry, as the property set looks it up.</summary>
    public abstract class PropertyEntry<TDetails>
    {
        internal PropertyEntry(string name)
        {
            Name = name;
        }

        public string Name { get; }

        internal abstract object GetProperty(TDetails details);
    }

    /// <summary>A property's entry with the stub that reaches its per-instance data.</summary>
    public abstract class PropertyEntry<TDetails, TData> : PropertyEntry<TDetails>
        where TData : PropertyData, new()
    {
        private readonly DetailsStub<TDetails, TData> stub;

        internal PropertyEntry(string name, DetailsStub<TDetails, TData> stub)
            : base(name)
        {
            this.stub = stub;
        }

        /// <summary>The details object's data for this property, created on first use.</summary>
        internal TData Data(TDetails details)
        {
            TData result = null;
            stub((TDetails d, ref TData data, object state) => result = data ??= new TData(), details, null);
            return result;
        }

        internal override object GetProperty(TDetails details)
        {
            return Data(details).Property ??= CreateProperty();
        }

        private protected abstract object CreateProperty();
    }

    public abstract class PropertyData
    {
        internal object Property;
    }

    public abstract class DetailsPropertySet<TDetails>
    {
        internal TDetails Details;

        protected object GetItem(PropertyEntry<TDetails> entry)
        {
            return entry.GetProperty(Details);
        }
    }

    /// <summary>The entry that the details class of TObject (an entity or a screen) registered.</summary>
    internal static class EntryRegistry<TObject>
    {
        internal static object Entry;

        internal static TEntry Find<TEntry>()
        {
            // The entry is created by the static constructor of the details class, TObject's second type argument.
            RuntimeHelpers.RunClassConstructor(typeof(TObject).BaseType.GenericTypeArguments[1].TypeHandle);
            return (TEntry)Entry;
        }
    }

    internal interface IEntityEntry<TEntity> where TEntity : class
    {
        TEntity CreateNew(Microsoft.LightSwitch.Framework.EntitySet<TEntity> entitySet);

        void Created(TEntity entity);

        Microsoft.LightSwitch.Details.Framework.EntityDetails DetailsOf(TEntity entity);
    }
}

namespace Microsoft.LightSwitch.Details.Framework
{
    using System;
    using Microsoft.LightSwitch.Details.Framework.Base;
    using Microsoft.LightSwitch.Framework;
    using Microsoft.LightSwitch.Framework.Base;
    using Microsoft.LightSwitch.Internal;
    using Microsoft.LightSwitch.Server;

    public abstract class EntityDetails
    {
        internal IEntityImplementation Implementation;

        /// <summary>New, or written since it was read or saved.</summary>
        internal bool IsChanged;
    }

    public abstract class EntityDetails<TEntity, TDetails> : EntityDetails
        where TEntity : EntityObject<TEntity, TDetails>
        where TDetails : EntityDetails<TEntity, TDetails>, new()
    {
        public TEntity Entity { get; private set; }

        public EntitySet<TEntity> EntitySet
        {
            get { return Entity.EntitySet; }
        }

        /// <summary>Gives a new entity its details and a new implementation entity of the mapped type.</summary>
        public static void Initialize(TEntity entity)
        {
            EntityDetails<TEntity, TDetails> details = new TDetails();
            details.Entity = entity;
            Type implementationType = ServerHost.GetImplementationType(typeof(TEntity));
            if (implementationType != null)
            {
                details.Implementation = (IEntityImplementation)Activator.CreateInstance(implementationType);
            }
            entity.Details = (TDetails)details;
        }

        public static T GetValue<T>(TEntity entity, EntityStorageProperty<TEntity, TDetails, T>.Entry entry)
        {
            return entry.GetImplementationValue(entity.Details);
        }

        public static void SetValue<T>(TEntity entity, EntityStorageProperty<TEntity, TDetails, T>.Entry entry, T value)
        {
            entry.SetImplementationValue(entity.Details, value);
            entity.Details.IsChanged = true;
            entry.OnValueChanged(entity);
        }

        public sealed class Entry : IEntityEntry<TEntity>
        {
            private readonly Func<EntitySet<TEntity>, TEntity> createNew;
            private readonly Action<TEntity> created;

            /// <summary>
            /// The allowSaveWithErrors delegate is ignored. Nothing in this stub validates an
            /// entity, so a save never consults it.
            /// </summary>
            public Entry(Func<EntitySet<TEntity>, TEntity> createNew, Action<TEntity> created, Func<TEntity, bool> allowSaveWithErrors)
            {
                this.createNew = createNew;
                this.created = created;
                EntryRegistry<TEntity>.Entry = this;
            }

            TEntity IEntityEntry<TEntity>.CreateNew(EntitySet<TEntity> entitySet)
            {
                return createNew(entitySet);
            }

            void IEntityEntry<TEntity>.Created(TEntity entity)
            {
                created(entity);
            }

            EntityDetails IEntityEntry<TEntity>.DetailsOf(TEntity entity)
            {
                return entity.Details;
            }
        }
    }

    public abstract class EntityDetails<TEntity, TDetails, TImplementation, TPropertySet, TCommandSet, TMethodSet> : EntityDetails<TEntity, TDetails>
        where TEntity : EntityObject<TEntity, TDetails>
        where TDetails : EntityDetails<TEntity, TDetails, TImplementation, TPropertySet, TCommandSet, TMethodSet>, new()
        where TImplementation : class, IEntityImplementation
        where TPropertySet : EntityPropertySet<TEntity, TDetails>, new()
        where TCommandSet : EntityCommandSet<TEntity, TDetails>, new()
        where TMethodSet : EntityMethodSet<TEntity, TDetails>, new()
    {
        protected EntityDetails()
        {
            Properties = new TPropertySet { Details = (TDetails)(object)this };
        }

        public TImplementation ImplementationEntity
        {
            get { return (TImplementation)Implementation; }
        }

        public TPropertySet Properties { get; }

        public TCommandSet Commands { get; } = new TCommandSet();

        public TMethodSet Methods { get; } = new TMethodSet();
    }

    public abstract class EntityPropertySet<TEntity, TDetails> : DetailsPropertySet<TDetails>
    {
    }

    public class EntityCommandSet<TEntity, TDetails>
    {
    }

    public class EntityMethodSet<TEntity, TDetails>
    {
    }

    /// <summary>A stored property of an entity; its value lives in the implementation entity.</summary>
    public sealed class EntityStorageProperty<TEntity, TDetails, T>
        where TEntity : EntityObject<TEntity, TDetails>
        where TDetails : EntityDetails<TEntity, TDetails>, new()
    {
        private EntityStorageProperty(string name)
        {
            Name = name;
        }

        public string Name { get; }

        public sealed class Data : PropertyData
        {
        }

        public sealed class Entry : PropertyEntry<TDetails, Data>
        {
            internal readonly Func<TDetails, T> GetImplementationValue;
            internal readonly Action<TDetails, T> SetImplementationValue;
            internal readonly Action<TEntity> OnValueChanged;

            /// <summary>
            /// Only name, stub and the three value delegates are kept. computeIsReadOnly and
            /// validate are dropped, so a property never becomes read-only and its validation
            /// method never runs, whereas LightSwitch calls both to decide editability and to
            /// report validation results.
            /// </summary>
            public Entry(string name, DetailsStub<TDetails, Data> stub, Func<TEntity, bool> computeIsReadOnly, Action<TEntity, EntityValidationResultsBuilder> validate, Func<TDetails, T> getImplementationValue, Action<TDetails, T> setImplementationValue, Action<TEntity> onValueChanged)
                : base(name, stub)
            {
                GetImplementationValue = getImplementationValue;
                SetImplementationValue = setImplementationValue;
                OnValueChanged = onValueChanged;
            }

            private protected override object CreateProperty()
            {
                return new EntityStorageProperty<TEntity, TDetails, T>(Name);
            }
        }
    }
}
