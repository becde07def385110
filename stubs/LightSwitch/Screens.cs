// Stand-in for the application framework's client runtime (see README): screens, their details machinery
// and their opening. A screen gets its own data workspace; its collections load on first use through their
// query entries, and its local properties keep their values in the per-instance data their stubs reach.
namespace Microsoft.LightSwitch.Framework.Client
{
    using System.Collections;
    using System.Collections.Generic;
    using System.Linq;
    using Microsoft.LightSwitch.Details.Framework.Client;

    public abstract class ScreenObject<TScreen, TDetails>
        where TScreen : ScreenObject<TScreen, TDetails>
        where TDetails : ScreenDetails<TScreen, TDetails>, new()
    {
        protected ScreenObject(string screenName)
        {
            Name = screenName;
        }

        public string Name { get; }

        public TDetails Details { get; internal set; }
    }

    /// <summary>The items a screen collection loaded.</summary>
    public sealed class VisualCollection<T> : IEnumerable<T>
    {
        private readonly List<T> items;

        internal VisualCollection(IEnumerable<T> items)
        {
            // Every item is copied at once, where the client runtime's visual collection loads its
            // items a page at a time.
            this.items = items.ToList();
        }

        public IEnumerator<T> GetEnumerator()
        {
            return items.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    public sealed class ScreenValidationResultsBuilder
    {
    }
}

namespace Microsoft.LightSwitch.Details.Framework.Client
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Microsoft.LightSwitch.Details.Client;
    using Microsoft.LightSwitch.Details.Framework.Base;
    using Microsoft.LightSwitch.Framework.Client;
    using Microsoft.LightSwitch.Server;

    internal interface IScreenEntry<TScreen>
    {
        void InitializeDataWorkspace(TScreen screen, List<IDataService> saveChangesTo);

        void Created(TScreen screen);
    }

    public abstract class ScreenDetails<TScreen, TDetails> : IScreenDetails
        where TScreen : ScreenObject<TScreen, TDetails>
        where TDetails : ScreenDetails<TScreen, TDetails>, new()
    {
        public TScreen Screen { get; private set; }

        public IDataWorkspace DataWorkspace { get; private set; }

        /// <summary>Gives a new screen its details and its own data workspace.</summary>
        public static void Initialize(TScreen screen)
        {
            ScreenDetails<TScreen, TDetails> details = new TDetails();
            details.Screen = screen;
            details.DataWorkspace = ServerHost.Application.CreateDataWorkspace();
            screen.Details = (TDetails)details;
        }

        public static VisualCollection<T> GetValue<T>(TScreen screen, ScreenCollectionProperty<TScreen, TDetails, T>.Entry entry)
        {
            var data = entry.Data(screen.Details);
            if (data.Collection == null)
            {
                // The query runs on the calling thread on first read and is never rerun, while the
                // client runtime loads screen collections asynchronously.
                data.Collection = new VisualCollection<T>(entry.CreateQuery(screen.Details, new object[0]).Cast<T>());
                entry.OnLoaded(screen, true);
            }
            return data.Collection;
        }

        public static T GetValue<T>(TScreen screen, ScreenLocalProperty<TScreen, TDetails, T>.Entry entry)
        {
            return entry.Data(screen.Details).Value;
        }

        public static void SetValue<T>(TScreen screen, ScreenLocalProperty<TScreen, TDetails, T>.Entry entry, T value)
        {
            entry.Data(screen.Details).Value = value;
            entry.OnValueChanged(screen);
        }

        public sealed class Entry : IScreenEntry<TScreen>
        {
            private readonly Action<TScreen, List<IDataService>> initializeDataWorkspace;
            private readonly Action<TScreen> created;

            /// <summary>
            /// Only initializeDataWorkspace and created are kept. saving, saved, closing, activated
            /// and saveError never run here, whereas the client runtime calls them around saving,
            /// closing and activating a screen.
            /// </summary>
            public Entry(Action<TScreen, List<IDataService>> initializeDataWorkspace, Func<TScreen, bool> saving, Action<TScreen> saved, Func<TScreen, bool> closing, Action<TScreen> created, Action<TScreen> activated, Func<TScreen, Exception, bool> saveError)
            {
                this.initializeDataWorkspace = initializeDataWorkspace;
                this.created = created;
                EntryRegistry<TScreen>.Entry = this;
            }

            void IScreenEntry<TScreen>.InitializeDataWorkspace(TScreen screen, List<IDataService> saveChangesTo)
            {
                initializeDataWorkspace(screen, saveChangesTo);
            }

            void IScreenEntry<TScreen>.Created(TScreen screen)
            {
                created(screen);
            }
        }
    }

    public abstract class ScreenDetails<TScreen, TDetails, TPropertySet, TCommandSet, TMethodSet> : ScreenDetails<TScreen, TDetails>
        where TScreen : ScreenObject<TScreen, TDetails>
        where TDetails : ScreenDetails<TScreen, TDetails, TPropertySet, TCommandSet, TMethodSet>, new()
        where TPropertySet : ScreenPropertySet<TScreen, TDetails>, new()
        where TCommandSet : ScreenCommandSet<TScreen, TDetails>, new()
        where TMethodSet : ScreenMethodSet<TScreen, TDetails>, new()
    {
        protected ScreenDetails()
        {
            Properties = new TPropertySet { Details = (TDetails)(object)this };
        }

        public TPropertySet Properties { get; }

        public TCommandSet Commands { get; } = new TCommandSet();

        public TMethodSet Methods { get; } = new TMethodSet();
    }

    public abstract class ScreenPropertySet<TScreen, TDetails> : DetailsPropertySet<TDetails>
    {
    }

    public abstract class ScreenCommandSet<TScreen, TDetails>
    {
    }

    public abstract class ScreenMethodSet<TScreen, TDetails>
    {
    }

    /// <summary>A screen collection: the items its query loads.</summary>
    public sealed class ScreenCollectionProperty<TScreen, TDetails, T>
    {
        private ScreenCollectionProperty(string name)
        {
            Name = name;
        }

        public string Name { get; }

        public sealed class Data : PropertyData
        {
            internal VisualCollection<T> Collection;
        }

        public sealed class Entry : PropertyEntry<TDetails, Data>
        {
            internal readonly Func<TDetails, object[], IDataServiceQueryable> CreateQuery;
            internal readonly Action<TScreen, bool> OnLoaded;

            /// <summary>
            /// validate, selectionChanged and onCollectionChanged are ignored, so those screen
            /// methods never run here.
            /// </summary>
            public Entry(string name, DetailsStub<TDetails, Data> stub, Action<TScreen, ScreenValidationResultsBuilder> validate, Func<TDetails, object[], IDataServiceQueryable> createQuery, Action<TScreen> selectionChanged, Action<TScreen, System.Collections.Specialized.NotifyCollectionChangedEventArgs> onCollectionChanged, Action<TScreen, bool> onLoaded)
                : base(name, stub)
            {
                CreateQuery = createQuery;
                OnLoaded = onLoaded;
            }

            private protected override object CreateProperty()
            {
                return new ScreenCollectionProperty<TScreen, TDetails, T>(Name);
            }
        }
    }

    /// <summary>A screen's local property: its value is kept in the screen's per-instance data.</summary>
    public sealed class ScreenLocalProperty<TScreen, TDetails, T>
    {
        private ScreenLocalProperty(string name)
        {
            Name = name;
        }

        public string Name { get; }

        public sealed class Data : PropertyData
        {
            internal T Value;
        }

        public sealed class Entry : PropertyEntry<TDetails, Data>
        {
            internal readonly Action<TScreen> OnValueChanged;

            /// <summary>
            /// isParameter and validate are ignored, so a parameter is never filled from arguments
            /// passed to the screen and nothing is validated.
            /// </summary>
            public Entry(string name, bool isParameter, DetailsStub<TDetails, Data> stub, Action<TScreen, ScreenValidationResultsBuilder> validate, Action<TScreen> onValueChanged)
                : base(name, stub)
            {
                OnValueChanged = onValueChanged;
            }

            private protected override object CreateProperty()
            {
                return new ScreenLocalProperty<TScreen, TDetails, T>(Name);
            }
        }
    }
}

namespace Microsoft.LightSwitch.Client
{
    using System;
    using System.Collections.Generic;
    using System.Reflection;
    using Microsoft.LightSwitch.Details.Framework.Base;
    using Microsoft.LightSwitch.Details.Framework.Client;

    /// <summary>Opens screens the way the client runtime does.</summary>
    public static class ScreenHost
    {
        /// <summary>
        /// Creates the screen through its CreateInstance, then runs its InitializeDataWorkspace and its
        /// Created hook through the screen's details entry.
        /// </summary>
        public static TScreen Open<TScreen>()
        {
            // The screen is created and initialized but never shown or activated, unlike in the
            // client runtime.
            var screen = (TScreen)typeof(TScreen).GetMethod("CreateInstance", BindingFlags.Public | BindingFlags.Static, Type.EmptyTypes).Invoke(null, null);
            var entry = EntryRegistry<TScreen>.Find<IScreenEntry<TScreen>>();
            entry.InitializeDataWorkspace(screen, new List<IDataService>());
            entry.Created(screen);
            return screen;
        }
    }
}
