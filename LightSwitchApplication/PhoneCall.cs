namespace LightSwitchApplication
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using Microsoft.LightSwitch;
    using Microsoft.LightSwitch.Framework;
    using Microsoft.LightSwitch.Framework.Base;
    using Microsoft.LightSwitch.Details;
    using Microsoft.LightSwitch.Details.Framework;
    using Microsoft.LightSwitch.Details.Framework.Base;
    
    /// <summary>
    /// LightSwitch entity type for the PhoneCall Data Source.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
    public sealed class PhoneCall : EntityObject<PhoneCall, PhoneCall.DetailsClass>
    {
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        private void PhoneCall_Created()
        {
            this.MessageTakenBy = this.Application.User.Name;
        }
        
        /// <summary>
        /// The PhoneCall class constructor.
        /// </summary>
        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public PhoneCall()
            : this(null)
        {
        }
        
        /// <summary>
        /// The PhoneCall class constructor.
        /// </summary>
        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public PhoneCall(Microsoft.LightSwitch.Framework.EntitySet<PhoneCall> entitySet)
            : base(entitySet)
        {
            EntityDetails<PhoneCall, PhoneCall.DetailsClass>.Initialize(this);
        }
        
        /// <summary>
        /// Gets an instance of the current IApplication interface representing the running application.
        /// </summary>
        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        private Microsoft.LightSwitch.IApplication<DataWorkspace> Application
        {
            get
            {
                return LightSwitchApplication.Application.Current;
            }
        }
        
        /// <summary>
        /// Gets the current data workspace for the running LightSwitch application.
        /// </summary>
        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        private DataWorkspace DataWorkspace
        {
            get
            {
                return ((DataWorkspace)(this.Details.EntitySet.Details.DataService.Details.DataWorkspace));
            }
        }
        
        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public int Id
        {
            get
            {
                return EntityDetails<PhoneCall, PhoneCall.DetailsClass>.GetValue<int>(this, DetailsClass.PropertySetProperties.Id);
            }

            set
            {
                EntityDetails<PhoneCall, PhoneCall.DetailsClass>.SetValue<int>(this, DetailsClass.PropertySetProperties.Id, value);
            }
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string Description
        {
            get
            {
                return EntityDetails<PhoneCall, PhoneCall.DetailsClass>.GetValue<string>(this, DetailsClass.PropertySetProperties.Description);
            }

            set
            {
                EntityDetails<PhoneCall, PhoneCall.DetailsClass>.SetValue<string>(this, DetailsClass.PropertySetProperties.Description, value);
            }
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string PersonCalling
        {
            get
            {
                return EntityDetails<PhoneCall, PhoneCall.DetailsClass>.GetValue<string>(this, DetailsClass.PropertySetProperties.PersonCalling);
            }

            set
            {
                EntityDetails<PhoneCall, PhoneCall.DetailsClass>.SetValue<string>(this, DetailsClass.PropertySetProperties.PersonCalling, value);
            }
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string PhoneNumber
        {
            get
            {
                return EntityDetails<PhoneCall, PhoneCall.DetailsClass>.GetValue<string>(this, DetailsClass.PropertySetProperties.PhoneNumber);
            }

            set
            {
                EntityDetails<PhoneCall, PhoneCall.DetailsClass>.SetValue<string>(this, DetailsClass.PropertySetProperties.PhoneNumber, value);
            }
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string CallType
        {
            get
            {
                return EntityDetails<PhoneCall, PhoneCall.DetailsClass>.GetValue<string>(this, DetailsClass.PropertySetProperties.CallType);
            }

            set
            {
                EntityDetails<PhoneCall, PhoneCall.DetailsClass>.SetValue<string>(this, DetailsClass.PropertySetProperties.CallType, value);
            }
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string MessageTakenBy
        {
            get
            {
                return EntityDetails<PhoneCall, PhoneCall.DetailsClass>.GetValue<string>(this, DetailsClass.PropertySetProperties.MessageTakenBy);
            }

            set
            {
                EntityDetails<PhoneCall, PhoneCall.DetailsClass>.SetValue<string>(this, DetailsClass.PropertySetProperties.MessageTakenBy, value);
            }
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public byte[] RowVersion
        {
            get
            {
                return EntityDetails<PhoneCall, PhoneCall.DetailsClass>.GetValue<byte[]>(this, DetailsClass.PropertySetProperties.RowVersion);
            }

            set
            {
                EntityDetails<PhoneCall, PhoneCall.DetailsClass>.SetValue<byte[]>(this, DetailsClass.PropertySetProperties.RowVersion, value);
            }
        }

        /// <summary>
        /// The DetailsClass class contains the details types, properties, commands and methods for the PhoneCall entity type.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public sealed class DetailsClass : EntityDetails<PhoneCall, PhoneCall.DetailsClass, PhoneCall.DetailsClass.IImplementation, PhoneCall.DetailsClass.PropertySet, EntityCommandSet<PhoneCall, PhoneCall.DetailsClass>, EntityMethodSet<PhoneCall, PhoneCall.DetailsClass>>
        {
            [DebuggerBrowsable(DebuggerBrowsableState.Never)]
            private static readonly Entry __PhoneCallEntry = new Entry(
                new Func<EntitySet<PhoneCall>, PhoneCall>(__PhoneCall_CreateNew), 
                new Action<PhoneCall>(__PhoneCall_Created), 
                new Func<PhoneCall, bool>(__PhoneCall_AllowSaveWithErrors));
            
            [DebuggerBrowsable(DebuggerBrowsableState.Never)]
            private EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, Int32>.Data _Id;
            
            [DebuggerBrowsable(DebuggerBrowsableState.Never)]
            private EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data _Description;
            
            [DebuggerBrowsable(DebuggerBrowsableState.Never)]
            private EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data _PersonCalling;
            
            [DebuggerBrowsable(DebuggerBrowsableState.Never)]
            private EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data _PhoneNumber;
            
            [DebuggerBrowsable(DebuggerBrowsableState.Never)]
            private EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data _CallType;
            
            [DebuggerBrowsable(DebuggerBrowsableState.Never)]
            private EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data _MessageTakenBy;
            
            [DebuggerBrowsable(DebuggerBrowsableState.Never)]
            private EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.Byte[]>.Data _RowVersion;
            
            static DetailsClass()
            {
                EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, Int32>.Entry initializeEntry = PropertySetProperties.Id;
            }
            
            private static PhoneCall __PhoneCall_CreateNew(Microsoft.LightSwitch.Framework.EntitySet<PhoneCall> es)
            {
                return new PhoneCall(es);
            }
            
            private static void __PhoneCall_Created(PhoneCall e)
            {
                e.PhoneCall_Created();
            }
            
            private static bool __PhoneCall_AllowSaveWithErrors(PhoneCall e)
            {
                
                bool result = false;
                return result;
            }

            /// <summary>
            /// The DetailsClass class constructor.
            /// </summary>
            public DetailsClass()
            {
            }
            public new EntityCommandSet<PhoneCall, PhoneCall.DetailsClass> Commands
            {
                get
                {
                    return base.Commands;
                }
            }

            public new EntityMethodSet<PhoneCall, PhoneCall.DetailsClass> Methods
            {
                get
                {
                    return base.Methods;
                }
            }
            
            public new PhoneCall.DetailsClass.PropertySet Properties
            {
                get
                {
                    return base.Properties;
                }
            }
            
            /// <summary>
            /// The PhoneCall.PropertySet class contains all properties for the PhoneCall entity type.
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            [DebuggerNonUserCode]
            [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
            public sealed class PropertySet : EntityPropertySet<PhoneCall, PhoneCall.DetailsClass>
            {
                public PropertySet()
                {
                }
                
                public EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, Int32> Id
                {
                    get
                    {
                        return this.GetItem(PropertySetProperties.Id) as EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, Int32>;
                    }
                }
                
                public EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String> Description
                {
                    get
                    {
                        return this.GetItem(PropertySetProperties.Description) as EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>;
                    }
                }
                
                public EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String> PersonCalling
                {
                    get
                    {
                        return this.GetItem(PropertySetProperties.PersonCalling) as EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>;
                    }
                }
                
                public EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String> PhoneNumber
                {
                    get
                    {
                        return this.GetItem(PropertySetProperties.PhoneNumber) as EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>;
                    }
                }
                
                public EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String> CallType
                {
                    get
                    {
                        return this.GetItem(PropertySetProperties.CallType) as EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>;
                    }
                }
                
                public EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String> MessageTakenBy
                {
                    get
                    {
                        return this.GetItem(PropertySetProperties.MessageTakenBy) as EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>;
                    }
                }
                
                public EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.Byte[]> RowVersion
                {
                    get
                    {
                        return this.GetItem(PropertySetProperties.RowVersion) as EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.Byte[]>;
                    }
                }
            }

            /// <summary>
            /// The PhoneCall.PropertySetProperties class contains the entry definitions for all stored properties of the PhoneCall entity type.
            /// </summary>
            [DebuggerNonUserCode]
            [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
            [EditorBrowsableAttribute(EditorBrowsableState.Never)]
            internal class PropertySetProperties
            {
                private static void _Id_Stub(DetailsCallback<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, Int32>.Data> c, PhoneCall.DetailsClass d, object sf)
                {
                    c(d, ref d._Id, sf);
                }
                
                private static bool _Id_ComputeIsReadOnly(PhoneCall e)
                {
                    bool result = false;
                    return result;
                }
                
                private static void _Id_Validate(PhoneCall e, EntityValidationResultsBuilder r)
                {
                }
                
                private static Int32 _Id_GetImplementationValue(PhoneCall.DetailsClass d)
                {
                    return d.ImplementationEntity.Id;
                }
                
                private static void _Id_SetImplementationValue(PhoneCall.DetailsClass d, Int32 v)
                {
                    d.ImplementationEntity.Id = v;
                }
                
                private static void _Id_OnValueChanged(PhoneCall e)
                {
                }
                
                private static void _Description_Stub(DetailsCallback<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data> c, PhoneCall.DetailsClass d, object sf)
                {
                    c(d, ref d._Description, sf);
                }
                
                private static bool _Description_ComputeIsReadOnly(PhoneCall e)
                {
                    bool result = false;
                    return result;
                }
                
                private static void _Description_Validate(PhoneCall e, EntityValidationResultsBuilder r)
                {
                }
                
                private static System.String _Description_GetImplementationValue(PhoneCall.DetailsClass d)
                {
                    return d.ImplementationEntity.Description;
                }
                
                private static void _Description_SetImplementationValue(PhoneCall.DetailsClass d, System.String v)
                {
                    d.ImplementationEntity.Description = v;
                }
                
                private static void _Description_OnValueChanged(PhoneCall e)
                {
                }
                
                private static void _PersonCalling_Stub(DetailsCallback<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data> c, PhoneCall.DetailsClass d, object sf)
                {
                    c(d, ref d._PersonCalling, sf);
                }
                
                private static bool _PersonCalling_ComputeIsReadOnly(PhoneCall e)
                {
                    bool result = false;
                    return result;
                }
                
                private static void _PersonCalling_Validate(PhoneCall e, EntityValidationResultsBuilder r)
                {
                }
                
                private static System.String _PersonCalling_GetImplementationValue(PhoneCall.DetailsClass d)
                {
                    return d.ImplementationEntity.PersonCalling;
                }
                
                private static void _PersonCalling_SetImplementationValue(PhoneCall.DetailsClass d, System.String v)
                {
                    d.ImplementationEntity.PersonCalling = v;
                }
                
                private static void _PersonCalling_OnValueChanged(PhoneCall e)
                {
                }
                
                private static void _PhoneNumber_Stub(DetailsCallback<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data> c, PhoneCall.DetailsClass d, object sf)
                {
                    c(d, ref d._PhoneNumber, sf);
                }
                
                private static bool _PhoneNumber_ComputeIsReadOnly(PhoneCall e)
                {
                    bool result = false;
                    return result;
                }
                
                private static void _PhoneNumber_Validate(PhoneCall e, EntityValidationResultsBuilder r)
                {
                }
                
                private static System.String _PhoneNumber_GetImplementationValue(PhoneCall.DetailsClass d)
                {
                    return d.ImplementationEntity.PhoneNumber;
                }
                
                private static void _PhoneNumber_SetImplementationValue(PhoneCall.DetailsClass d, System.String v)
                {
                    d.ImplementationEntity.PhoneNumber = v;
                }
                
                private static void _PhoneNumber_OnValueChanged(PhoneCall e)
                {
                }
                
                private static void _CallType_Stub(DetailsCallback<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data> c, PhoneCall.DetailsClass d, object sf)
                {
                    c(d, ref d._CallType, sf);
                }
                
                private static bool _CallType_ComputeIsReadOnly(PhoneCall e)
                {
                    bool result = false;
                    return result;
                }
                
                private static void _CallType_Validate(PhoneCall e, EntityValidationResultsBuilder r)
                {
                }
                
                private static System.String _CallType_GetImplementationValue(PhoneCall.DetailsClass d)
                {
                    return d.ImplementationEntity.CallType;
                }
                
                private static void _CallType_SetImplementationValue(PhoneCall.DetailsClass d, System.String v)
                {
                    d.ImplementationEntity.CallType = v;
                }
                
                private static void _CallType_OnValueChanged(PhoneCall e)
                {
                }
                
                private static void _MessageTakenBy_Stub(DetailsCallback<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data> c, PhoneCall.DetailsClass d, object sf)
                {
                    c(d, ref d._MessageTakenBy, sf);
                }
                
                private static bool _MessageTakenBy_ComputeIsReadOnly(PhoneCall e)
                {
                    bool result = false;
                    return result;
                }
                
                private static void _MessageTakenBy_Validate(PhoneCall e, EntityValidationResultsBuilder r)
                {
                }
                
                private static System.String _MessageTakenBy_GetImplementationValue(PhoneCall.DetailsClass d)
                {
                    return d.ImplementationEntity.MessageTakenBy;
                }
                
                private static void _MessageTakenBy_SetImplementationValue(PhoneCall.DetailsClass d, System.String v)
                {
                    d.ImplementationEntity.MessageTakenBy = v;
                }
                
                private static void _MessageTakenBy_OnValueChanged(PhoneCall e)
                {
                }
                
                private static void _RowVersion_Stub(DetailsCallback<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.Byte[]>.Data> c, PhoneCall.DetailsClass d, object sf)
                {
                    c(d, ref d._RowVersion, sf);
                }
                
                private static bool _RowVersion_ComputeIsReadOnly(PhoneCall e)
                {
                    bool result = false;
                    return result;
                }
                
                private static void _RowVersion_Validate(PhoneCall e, EntityValidationResultsBuilder r)
                {
                }
                
                private static System.Byte[] _RowVersion_GetImplementationValue(PhoneCall.DetailsClass d)
                {
                    return d.ImplementationEntity.RowVersion;
                }
                
                private static void _RowVersion_SetImplementationValue(PhoneCall.DetailsClass d, System.Byte[] v)
                {
                    d.ImplementationEntity.RowVersion = v;
                }
                
                private static void _RowVersion_OnValueChanged(PhoneCall e)
                {
                }

                public PropertySetProperties()
                {
                }
                [DebuggerBrowsable(DebuggerBrowsableState.Never)]
                public static readonly EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, Int32>.Entry Id = new EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, Int32>.Entry(
                    "Id", 
                    new DetailsStub<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, Int32>.Data>(_Id_Stub), 
                    new Func<PhoneCall, bool>(_Id_ComputeIsReadOnly), 
                    new Action<PhoneCall, EntityValidationResultsBuilder>(_Id_Validate), 
                    new Func<PhoneCall.DetailsClass, Int32>(_Id_GetImplementationValue), 
                    new Action<PhoneCall.DetailsClass, Int32>(_Id_SetImplementationValue), 
                    new Action<PhoneCall>(_Id_OnValueChanged));
                [DebuggerBrowsable(DebuggerBrowsableState.Never)]
                public static readonly EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry Description = new EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry(
                    "Description", 
                    new DetailsStub<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data>(_Description_Stub), 
                    new Func<PhoneCall, bool>(_Description_ComputeIsReadOnly), 
                    new Action<PhoneCall, EntityValidationResultsBuilder>(_Description_Validate), 
                    new Func<PhoneCall.DetailsClass, System.String>(_Description_GetImplementationValue), 
                    new Action<PhoneCall.DetailsClass, System.String>(_Description_SetImplementationValue), 
                    new Action<PhoneCall>(_Description_OnValueChanged));
                [DebuggerBrowsable(DebuggerBrowsableState.Never)]
                public static readonly EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry PersonCalling = new EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry(
                    "PersonCalling", 
                    new DetailsStub<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data>(_PersonCalling_Stub), 
                    new Func<PhoneCall, bool>(_PersonCalling_ComputeIsReadOnly), 
                    new Action<PhoneCall, EntityValidationResultsBuilder>(_PersonCalling_Validate), 
                    new Func<PhoneCall.DetailsClass, System.String>(_PersonCalling_GetImplementationValue), 
                    new Action<PhoneCall.DetailsClass, System.String>(_PersonCalling_SetImplementationValue), 
                    new Action<PhoneCall>(_PersonCalling_OnValueChanged));
                [DebuggerBrowsable(DebuggerBrowsableState.Never)]
                public static readonly EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry PhoneNumber = new EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry(
                    "PhoneNumber", 
                    new DetailsStub<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data>(_PhoneNumber_Stub), 
                    new Func<PhoneCall, bool>(_PhoneNumber_ComputeIsReadOnly), 
                    new Action<PhoneCall, EntityValidationResultsBuilder>(_PhoneNumber_Validate), 
                    new Func<PhoneCall.DetailsClass, System.String>(_PhoneNumber_GetImplementationValue), 
                    new Action<PhoneCall.DetailsClass, System.String>(_PhoneNumber_SetImplementationValue), 
                    new Action<PhoneCall>(_PhoneNumber_OnValueChanged));
                [DebuggerBrowsable(DebuggerBrowsableState.Never)]
                public static readonly EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry CallType = new EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry(
                    "CallType", 
                    new DetailsStub<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data>(_CallType_Stub), 
                    new Func<PhoneCall, bool>(_CallType_ComputeIsReadOnly), 
                    new Action<PhoneCall, EntityValidationResultsBuilder>(_CallType_Validate), 
                    new Func<PhoneCall.DetailsClass, System.String>(_CallType_GetImplementationValue), 
                    new Action<PhoneCall.DetailsClass, System.String>(_CallType_SetImplementationValue), 
                    new Action<PhoneCall>(_CallType_OnValueChanged));
                [DebuggerBrowsable(DebuggerBrowsableState.Never)]
                public static readonly EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry MessageTakenBy = new EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Entry(
                    "MessageTakenBy", 
                    new DetailsStub<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.String>.Data>(_MessageTakenBy_Stub), 
                    new Func<PhoneCall, bool>(_MessageTakenBy_ComputeIsReadOnly), 
                    new Action<PhoneCall, EntityValidationResultsBuilder>(_MessageTakenBy_Validate), 
                    new Func<PhoneCall.DetailsClass, System.String>(_MessageTakenBy_GetImplementationValue), 
                    new Action<PhoneCall.DetailsClass, System.String>(_MessageTakenBy_SetImplementationValue), 
                    new Action<PhoneCall>(_MessageTakenBy_OnValueChanged));
                [DebuggerBrowsable(DebuggerBrowsableState.Never)]
                public static readonly EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.Byte[]>.Entry RowVersion = new EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.Byte[]>.Entry(
                    "RowVersion", 
                    new DetailsStub<PhoneCall.DetailsClass, EntityStorageProperty<PhoneCall, PhoneCall.DetailsClass, System.Byte[]>.Data>(_RowVersion_Stub), 
                    new Func<PhoneCall, bool>(_RowVersion_ComputeIsReadOnly), 
                    new Action<PhoneCall, EntityValidationResultsBuilder>(_RowVersion_Validate), 
                    new Func<PhoneCall.DetailsClass, System.Byte[]>(_RowVersion_GetImplementationValue), 
                    new Action<PhoneCall.DetailsClass, System.Byte[]>(_RowVersion_SetImplementationValue), 
                    new Action<PhoneCall>(_RowVersion_OnValueChanged));
            }

            public interface IImplementation : Microsoft.LightSwitch.Internal.IEntityImplementation
            {
                Int32 Id
                {
                    get;
                    set;
                }
                
                System.String Description
                {
                    get;
                    set;
                }
                
                System.String PersonCalling
                {
                    get;
                    set;
                }
                
                System.String PhoneNumber
                {
                    get;
                    set;
                }
                
                System.String CallType
                {
                    get;
                    set;
                }
                
                System.String MessageTakenBy
                {
                    get;
                    set;
                }
                
                System.Byte[] RowVersion
                {
                    get;
                    set;
                }
            }
        }
    }
}
