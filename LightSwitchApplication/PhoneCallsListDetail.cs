/*
 * A screen over phone call records that, when its data workspace is initialized, counts the loaded
 * calls by CallType and publishes the counts and shares as six text properties. The nested
 * DetailsClass registers lifecycle delegates in its static constructor, and the initialize
 * delegate forwards to the screen's private initializer. That initializer reads PhoneCallsAll,
 * whose query comes from the PhoneCallsAll entry's CreateQuery delegate. Every public screen
 * property reads and writes through ScreenDetails using a static Entry key from
 * PropertySetProperties. The values themselves live in per-instance Data fields on DetailsClass,
 * which the framework reaches through each property's Stub callback.
 */
namespace LightSwitchApplication
{
    using System;
    using System.Linq;
    using System.Windows;
    using Microsoft.LightSwitch;
    using Microsoft.LightSwitch.Client;
    using Microsoft.LightSwitch.Client.Internal;
    using Microsoft.LightSwitch.Client.Internal.Details;
    using Microsoft.LightSwitch.Details.Client;
    using Microsoft.LightSwitch.Details.Framework.Base;
    using Microsoft.LightSwitch.Details.Framework.Client;
    using Microsoft.LightSwitch.Framework.Base;
    using Microsoft.LightSwitch.Framework.Client;
    using Microsoft.LightSwitch.Presentation;
    using Microsoft.LightSwitch.Presentation.Extensions;
    
    
    #region Entities
    
    /// <summary>
    /// The screen type itself has no fields of its own. Each public property is a thin wrapper that
    /// asks ScreenDetails for the value stored against this instance and a static Entry key. The
    /// constructor is private, so outside callers get an instance through CreateInstance.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
    public sealed class PhoneCallsListDetail : Microsoft.LightSwitch.Framework.Client.ScreenObject<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>
    {
        /// <summary>
        /// This method is private, and its only caller is the DetailsClass initialize delegate,
        /// which can reach it because DetailsClass is nested in this type. The saveChangesTo list
        /// is passed in but never read or changed here. The method works on the items PhoneCallsAll
        /// holds when it runs and writes six strings through the property setters. Nothing else
        /// refreshes those strings afterwards, so they keep these values for the life of the screen
        /// unless other code sets them.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        private void PhoneCallsListDetail_InitializeDataWorkspace(System.Collections.Generic.List<Microsoft.LightSwitch.IDataService> saveChangesTo)
        {
            // NoOfRecords is an int taken from the calls currently loaded into PhoneCallsAll, and
            // it is the single denominator for all three shares below. The shares are computed
            // against every call in the collection, not just the three named types, so calls with
            // any other CallType value lower all three percentages without being shown.
            var NoOfRecords = PhoneCallsAll.Count(); 
            // The count is stored as a double so the percentage division below stays floating
            // point. CallType is compared with == on strings, which is an ordinal, case-sensitive
            // match, so a value such as "sales" or "Sales " is not counted here. A call whose
            // CallType is null matches none of the three filters.
            double CountOfSalesCalls = PhoneCallsAll.Where(calls => calls.CallType == "Sales").Count(); 
            // Each Where(...).Count() is a separate pass, so PhoneCallsAll is enumerated four
            // times in all. A call has a single CallType value, so it is counted by at most one of
            // these three filters. Example: with types Sales, Service, Service and Other, this
            // gives 2.
            double CountOfServiceCalls = PhoneCallsAll.Where(calls => calls.CallType == "Service").Count(); 
            // This matches only the literal "Other" and is not a catch-all for leftovers. The
            // three counts together can therefore be less than NoOfRecords. Example: 5 records
            // typed Sales, Service, Other, Support and null give 1 + 1 + 1 = 3, not 5.
            double CountOfOtherCalls = PhoneCallsAll.Where(calls => calls.CallType == "Other").Count(); 

            // Math.Max(NoOfRecords, 1) keeps the divisor at least one, so an empty collection
            // gives 0 / 1 = 0 rather than 0 / 0, which in double arithmetic would be NaN and would
            // format as "NaN". The numerator is a double, so the division is floating point even
            // though the divisor is an int; with integer counts every share below 100 % would
            // truncate to 0. Example: 3 sales calls out of 8 records gives 3 / 8 = 0.375, which
            // the "p" format shows as 37.50 % under the current culture's percent pattern.
            PercentOfSalesCalls = (CountOfSalesCalls / Math.Max(NoOfRecords, 1)).ToString("p"); 
            // Same guarded division as the sales share. Example: 4 service calls out of 8 records
            // gives 0.5, which formats as 50.00 %.
            PercentOfServiceCalls = (CountOfServiceCalls / Math.Max(NoOfRecords, 1)).ToString("p"); 
            // Same guarded division as the sales share. Example: 1 other call out of 8 records
            // gives 0.125, which formats as 12.50 %. The three shares add up to 100 % only when
            // every call is exactly "Sales", "Service" or "Other", since these comparisons are
            // case sensitive and must match the whole string.
            PercentOfOtherCalls = (CountOfOtherCalls / Math.Max(NoOfRecords, 1)).ToString("p"); 

            // The counts are held in double variables, so they are formatted with double.ToString
            // under the current culture. Whole numbers print without a decimal point, so 3.0 is
            // shown as "3".
            CountOfSales = CountOfSalesCalls.ToString(); 
            // The text is stored through the CountOfService setter and so lands in ScreenDetails
            // storage for this screen. Example: 4.0 becomes "4".
            CountOfService = CountOfServiceCalls.ToString(); 
            // This is the last of the six writes. The percentages are set before the counts, so
            // for a moment a reader could see new percentages beside old counts. Example: 1.0
            // becomes "1".
            CountOfOther = CountOfOtherCalls.ToString(); 
        }
        
        /// <summary>
        /// The string passed to the base constructor identifies this screen's model as
        /// "LightSwitchApplication:PhoneCallsListDetail". Every property reads through
        /// ScreenDetails for this instance, so the constructor calls ScreenDetails.Initialize(this)
        /// itself, before any caller can reach those properties.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        private PhoneCallsListDetail() : 
                base("LightSwitchApplication:PhoneCallsListDetail")
        {
            Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.Initialize(this);
        }
        
        /// <summary>
        /// This static factory hides the base member through "new" and returns a fresh screen
        /// object on each call. It is hidden from editor completion. Because the constructor is
        /// private, this is the way other code obtains an instance.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public static new PhoneCallsListDetail CreateInstance()
        {
            return new PhoneCallsListDetail();
        }
        
        /// <summary>
        /// This is private and hides the inherited Application member with this application's own
        /// Application type. The explicit cast throws InvalidCastException if Application.Current
        /// is some other type, and yields null if Current is null.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        private new Application Application
        {
            get
            {
                return ((Application)(Application.Current));
            }
        }
        
        /// <summary>
        /// The cast to IScreenDetails reaches the workspace held by this screen's Details, and the
        /// cast to DataWorkspace gives typed access to ApplicationData. The query methods in
        /// DetailsClass read ApplicationData.PhoneCalls through Screen.DataWorkspace.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        private new DataWorkspace DataWorkspace
        {
            get
            {
                return ((DataWorkspace)(((Microsoft.LightSwitch.Details.Client.IScreenDetails)(this.Details)).DataWorkspace));
            }
        }
        
        /// <summary>
        /// This collection is read-only from the screen's side: there is no setter, and the
        /// framework fills it from _PhoneCalls_CreateQuery. It is separate from PhoneCallsAll, and
        /// the initializer does not read it when computing the totals.
        /// </summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public Microsoft.LightSwitch.Framework.Client.VisualCollection<LightSwitchApplication.PhoneCall> PhoneCalls
        {
            get
            {
                return Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.GetValue<LightSwitchApplication.PhoneCall>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.PhoneCalls);
            }
        }
        
        /// <summary>
        /// This holds the sales share as formatted text, not as a number, so sorting or comparing
        /// it is done on strings. Example: "9.00 %" sorts after "10.00 %". The setter stores the
        /// value through ScreenDetails under the PercentOfSalesCalls entry, and the getter reads it
        /// back the same way.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string PercentOfSalesCalls
        {
            get
            {
                return Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.GetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.PercentOfSalesCalls);
            }
            set
            {
                Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.SetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.PercentOfSalesCalls, value);
            }
        }
        
        /// <summary>
        /// This holds the sales count as text. Code that needs the number must parse it back, using
        /// the same culture it was formatted with.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string CountOfSales
        {
            get
            {
                return Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.GetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.CountOfSales);
            }
            set
            {
                Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.SetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.CountOfSales, value);
            }
        }
        
        /// <summary>
        /// This holds the service share as text, written once by the initializer and read and
        /// written through ScreenDetails like the other local properties.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string PercentOfServiceCalls
        {
            get
            {
                return Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.GetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.PercentOfServiceCalls);
            }
            set
            {
                Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.SetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.PercentOfServiceCalls, value);
            }
        }
        
        /// <summary>
        /// This holds the service count as text, stored under the CountOfService entry.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string CountOfService
        {
            get
            {
                return Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.GetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.CountOfService);
            }
            set
            {
                Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.SetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.CountOfService, value);
            }
        }
        
        /// <summary>
        /// This holds the share of calls whose CallType is exactly "Other", as text. It is not the
        /// share of every call outside Sales and Service.
        /// </summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public string PercentOfOtherCalls
        {
            get
            {
                return Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.GetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.PercentOfOtherCalls);
            }
            set
            {
                Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.SetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.PercentOfOtherCalls, value);
            }
        }
        
        /// <summary>
        /// This holds the count of calls typed exactly "Other", as text, stored under the
        /// CountOfOther entry.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public string CountOfOther
        {
            get
            {
                return Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.GetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.CountOfOther);
            }
            set
            {
                Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.SetValue<string>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.CountOfOther, value);
            }
        }
        
        /// <summary>
        /// This is a second read-only collection over the same entity set as PhoneCalls. It has its
        /// own query, load handlers and selection, so it is the only input to the totals, and
        /// paging or selection on PhoneCalls does not affect them.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public Microsoft.LightSwitch.Framework.Client.VisualCollection<LightSwitchApplication.PhoneCall> PhoneCallsAll
        {
            get
            {
                return Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, PhoneCallsListDetail.DetailsClass>.GetValue<LightSwitchApplication.PhoneCall>(this, PhoneCallsListDetail.DetailsClass.PropertySetProperties.PhoneCallsAll);
            }
        }
        
        /// <summary>
        /// This class carries the per-screen state and the wiring the framework uses. It has one
        /// Data field per screen property, one static Entry for the screen's lifecycle delegates,
        /// and typed Properties, Commands and Methods views. Its generic base is tied to the nested
        /// PropertySet, CommandSet and MethodSet types, so those types must exist even though the
        /// command and method sets are empty.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public sealed class DetailsClass : Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCallsListDetail.DetailsClass.PropertySet, LightSwitchApplication.PhoneCallsListDetail.DetailsClass.CommandSet, LightSwitchApplication.PhoneCallsListDetail.DetailsClass.MethodSet>
        {
            /// <summary>
            /// The Entry constructor takes its delegates by position: initialize, saving, saved,
            /// closing, created, activated and save error. Saving and Closing have the same
            /// signature, and so do Saved, Created and Activated. Swapping two of the same shape
            /// would still compile but would run the wrong hook.
            /// </summary>
            static DetailsClass()
            {
                // Initialize screen entry
                __PhoneCallsListDetailEntry = new Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, DetailsClass>.Entry(__PhoneCallsListDetail_InvokeInitializeDataWorkspace, __PhoneCallsListDetail_InvokeSavingEvent, __PhoneCallsListDetail_InvokeSavedEvent, __PhoneCallsListDetail_InvokeClosingEvent, __PhoneCallsListDetail_InvokeCreated, __PhoneCallsListDetail_InvokeActivated, __PhoneCallsListDetail_InvokeSaveErrorEvent);
                
                // Reading this static field forces PropertySetProperties to run its static
                // initializers at this point, so the property entries exist before the screen is
                // used.
                var phoneCallsEntry = PhoneCallsListDetail.DetailsClass.PropertySetProperties.PhoneCalls;
            }
            
            /// <summary>
            /// This is assigned in the static constructor and shared by every instance of the
            /// screen.
            /// </summary>
            [global::System.Diagnostics.DebuggerBrowsableAttribute(global::System.Diagnostics.DebuggerBrowsableState.Never)]
            private static Microsoft.LightSwitch.Details.Framework.Client.ScreenDetails<PhoneCallsListDetail, DetailsClass>.Entry __PhoneCallsListDetailEntry;
            
            /// <summary>
            /// This per-instance slot holds the PhoneCalls collection data. The only code shown
            /// that touches it is _PhoneCalls_Stub, which hands it to the framework by ref.
            /// </summary>
            [global::System.Diagnostics.DebuggerBrowsableAttribute(global::System.Diagnostics.DebuggerBrowsableState.Never)]
            private Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>.Data _PhoneCalls;
            
            /// <summary>
            /// This field and the five string Data fields below each back one local screen
            /// property. Each is reached through its matching _Stub method by ref, so renaming a
            /// field means changing that Stub as well.
            /// </summary>
            [global::System.Diagnostics.DebuggerBrowsableAttribute(global::System.Diagnostics.DebuggerBrowsableState.Never)]
            private Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data _PercentOfSalesCalls;
            
            [global::System.Diagnostics.DebuggerBrowsableAttribute(global::System.Diagnostics.DebuggerBrowsableState.Never)]
            private Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data _CountOfSales;
            
            [global::System.Diagnostics.DebuggerBrowsableAttribute(global::System.Diagnostics.DebuggerBrowsableState.Never)]
            private Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data _PercentOfServiceCalls;
            
            [global::System.Diagnostics.DebuggerBrowsableAttribute(global::System.Diagnostics.DebuggerBrowsableState.Never)]
            private Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data _CountOfService;
            
            [global::System.Diagnostics.DebuggerBrowsableAttribute(global::System.Diagnostics.DebuggerBrowsableState.Never)]
            private Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data _PercentOfOtherCalls;
            
            [global::System.Diagnostics.DebuggerBrowsableAttribute(global::System.Diagnostics.DebuggerBrowsableState.Never)]
            private Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data _CountOfOther;
            
            /// <summary>
            /// This holds the PhoneCallsAll collection data that the initializer counts. It is
            /// reached through _PhoneCallsAll_Stub.
            /// </summary>
            [global::System.Diagnostics.DebuggerBrowsableAttribute(global::System.Diagnostics.DebuggerBrowsableState.Never)]
            private Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>.Data _PhoneCallsAll;
            
            /// <summary>
            /// This is the only lifecycle hook that does any work. It forwards to the screen's
            /// private initializer above.
            /// </summary>
            private static void __PhoneCallsListDetail_InvokeInitializeDataWorkspace(LightSwitchApplication.PhoneCallsListDetail s, System.Collections.Generic.List<Microsoft.LightSwitch.IDataService> saveChangesTo)
            {
                // s is the screen instance being initialized, and saveChangesTo is forwarded as
                // received. Any exception thrown while counting or formatting passes straight out
                // through this call.
                s.PhoneCallsListDetail_InitializeDataWorkspace(saveChangesTo);
            }
            
            /// <summary>
            /// Returns false. Whatever meaning the framework gives that result, this handler adds
            /// no logic of its own on save.
            /// </summary>
            private static bool __PhoneCallsListDetail_InvokeSavingEvent(LightSwitchApplication.PhoneCallsListDetail s)
            {
                bool returnValue = false;
                return returnValue;
            }
            
            /// <summary>
            /// This has an empty body, so nothing runs after a successful save.
            /// </summary>
            private static void __PhoneCallsListDetail_InvokeSavedEvent(LightSwitchApplication.PhoneCallsListDetail s)
            {
            }
            
            /// <summary>
            /// Returns false on closing, with no logic of its own.
            /// </summary>
            private static bool __PhoneCallsListDetail_InvokeClosingEvent(LightSwitchApplication.PhoneCallsListDetail s)
            {
                bool returnValue = false;
                return returnValue;
            }
            
            /// <summary>
            /// This has an empty body, so creating the screen runs no code of its own. The totals
            /// are set in the initialize hook instead.
            /// </summary>
            private static void __PhoneCallsListDetail_InvokeCreated(LightSwitchApplication.PhoneCallsListDetail s)
            {
            }
            
            /// <summary>
            /// This has an empty body, so activating the screen does not recompute the totals.
            /// </summary>
            private static void __PhoneCallsListDetail_InvokeActivated(LightSwitchApplication.PhoneCallsListDetail s)
            {
            }
            
            /// <summary>
            /// Returns false on a save error and does nothing with the exception.
            /// </summary>
            private static bool __PhoneCallsListDetail_InvokeSaveErrorEvent(LightSwitchApplication.PhoneCallsListDetail s, System.Exception ex)
            {
                bool returnValue = false;
                return returnValue;
            }
            
            /// <summary>
            /// "new" hides the base Properties with the typed PropertySet. The cast matches because
            /// DetailsClass names PropertySet as its property set type in the generic base.
            /// </summary>
            public new PropertySet Properties
            {
                get
                {
                    return ((PropertySet)(base.Properties));
                }
            }
            
            /// <summary>
            /// This gives the typed command set. CommandSet declares no members, so there is
            /// nothing screen-specific to reach through it.
            /// </summary>
            public new CommandSet Commands
            {
                get
                {
                    return ((CommandSet)(base.Commands));
                }
            }
            
            /// <summary>
            /// This gives the typed method set. MethodSet declares no members.
            /// </summary>
            public new MethodSet Methods
            {
                get
                {
                    return ((MethodSet)(base.Methods));
                }
            }
            
            /// <summary>
            /// This returns the whole PhoneCalls entity set with no filter or ordering. The rows
            /// shown depend only on the framework's default paging.
            /// </summary>
            private Microsoft.LightSwitch.IDataServiceQueryable PhoneCallsQuery()
            {
                return Screen.DataWorkspace.ApplicationData.PhoneCalls;
            }
            
            /// <summary>
            /// This is the same unfiltered set as PhoneCallsQuery. The totals read whatever this
            /// collection has loaded, so if paging applies, the counts and percentages cover only
            /// the loaded page, not every stored call.
            /// </summary>
            private Microsoft.LightSwitch.IDataServiceQueryable PhoneCallsAllQuery()
            {
                return Screen.DataWorkspace.ApplicationData.PhoneCalls;
            }
            
            /// <summary>
            /// This set returns the property objects themselves, not their values. Each getter
            /// calls GetItem with a static Entry from PropertySetProperties and casts the result to
            /// the matching collection or local property type.
            /// </summary>
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            public sealed class PropertySet : Microsoft.LightSwitch.Details.Framework.Client.ScreenPropertySet<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass>
            {
                /// <summary>
                /// This is the framework property object for PhoneCalls, fetched by its Entry key.
                /// The cast type must match the Entry type declared in PropertySetProperties.
                /// </summary>
                public Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall> PhoneCalls
                {
                    get
                    {
                        return ((Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>)(GetItem(PhoneCallsListDetail.DetailsClass.PropertySetProperties.PhoneCalls)));
                    }
                }
                
                /// <summary>
                /// This is the framework property object behind PercentOfSalesCalls. The screen's
                /// string getter and setter use the same Entry key.
                /// </summary>
                public Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string> PercentOfSalesCalls
                {
                    get
                    {
                        return ((Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>)(GetItem(PhoneCallsListDetail.DetailsClass.PropertySetProperties.PercentOfSalesCalls)));
                    }
                }
                
                public Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string> CountOfSales
                {
                    get
                    {
                        return ((Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>)(GetItem(PhoneCallsListDetail.DetailsClass.PropertySetProperties.CountOfSales)));
                    }
                }
                
                public Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string> PercentOfServiceCalls
                {
                    get
                    {
                        return ((Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>)(GetItem(PhoneCallsListDetail.DetailsClass.PropertySetProperties.PercentOfServiceCalls)));
                    }
                }
                
                public Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string> CountOfService
                {
                    get
                    {
                        return ((Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>)(GetItem(PhoneCallsListDetail.DetailsClass.PropertySetProperties.CountOfService)));
                    }
                }
                
                public Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string> PercentOfOtherCalls
                {
                    get
                    {
                        return ((Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>)(GetItem(PhoneCallsListDetail.DetailsClass.PropertySetProperties.PercentOfOtherCalls)));
                    }
                }
                
                public Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string> CountOfOther
                {
                    get
                    {
                        return ((Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>)(GetItem(PhoneCallsListDetail.DetailsClass.PropertySetProperties.CountOfOther)));
                    }
                }
                
                /// <summary>
                /// This is the property object for the collection that the totals are counted from.
                /// </summary>
                public Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall> PhoneCallsAll
                {
                    get
                    {
                        return ((Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>)(GetItem(PhoneCallsListDetail.DetailsClass.PropertySetProperties.PhoneCallsAll)));
                    }
                }
            }
            
            /// <summary>
            /// The screen defines no commands. The class exists only because the DetailsClass
            /// generic base requires a CommandSet type.
            /// </summary>
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            public sealed class CommandSet : Microsoft.LightSwitch.Details.Framework.Client.ScreenCommandSet<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass>
            {
            }
            
            /// <summary>
            /// The screen defines no methods. The class exists only to satisfy the MethodSet type
            /// parameter of the DetailsClass base.
            /// </summary>
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            public sealed class MethodSet : Microsoft.LightSwitch.Details.Framework.Client.ScreenMethodSet<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass>
            {
            }
            
            /// <summary>
            /// This is a static table of Entry keys, one per screen property.
            /// ScreenDetails.GetValue and SetValue and PropertySet.GetItem all look up property
            /// state through these objects, so each key must stay the same object for the life of
            /// the type, which static readonly ensures.
            /// </summary>
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal sealed class PropertySetProperties
            {
                /// <summary>
                /// The name string must match the property name in the screen model, since the
                /// framework identifies the property by it.
                /// </summary>
                public static readonly Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>.Entry PhoneCalls = new Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>.Entry("PhoneCalls", _PhoneCalls_Stub, _PhoneCalls_Validate, _PhoneCalls_CreateQuery, _PhoneCalls_SelectionChanged, _PhoneCalls_OnCollectionChanged, _PhoneCalls_OnLoaded);
                
                /// <summary>
                /// The false argument is the same for all six local string properties. The Entry
                /// for each property ties its name to its stub, validate and change handlers.
                /// </summary>
                public static readonly Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry PercentOfSalesCalls = new Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry("PercentOfSalesCalls", false, _PercentOfSalesCalls_Stub, _PercentOfSalesCalls_Validate, _PercentOfSalesCalls_OnValueChanged);
                
                /// <summary>
                /// This Entry ties the "CountOfSales" name to its stub, validate and change
                /// handlers.
                /// </summary>
                public static readonly Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry CountOfSales = new Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry("CountOfSales", false, _CountOfSales_Stub, _CountOfSales_Validate, _CountOfSales_OnValueChanged);
                
                /// <summary>
                /// This Entry ties the "PercentOfServiceCalls" name to its handlers.
                /// </summary>
                public static readonly Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry PercentOfServiceCalls = new Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry("PercentOfServiceCalls", false, _PercentOfServiceCalls_Stub, _PercentOfServiceCalls_Validate, _PercentOfServiceCalls_OnValueChanged);
                
                /// <summary>
                /// This Entry ties the "CountOfService" name to its handlers.
                /// </summary>
                public static readonly Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry CountOfService = new Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry("CountOfService", false, _CountOfService_Stub, _CountOfService_Validate, _CountOfService_OnValueChanged);
                
                /// <summary>
                /// This Entry ties the "PercentOfOtherCalls" name to its handlers.
                /// </summary>
                public static readonly Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry PercentOfOtherCalls = new Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry("PercentOfOtherCalls", false, _PercentOfOtherCalls_Stub, _PercentOfOtherCalls_Validate, _PercentOfOtherCalls_OnValueChanged);
                
                /// <summary>
                /// This Entry ties the "CountOfOther" name to its handlers.
                /// </summary>
                public static readonly Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry CountOfOther = new Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Entry("CountOfOther", false, _CountOfOther_Stub, _CountOfOther_Validate, _CountOfOther_OnValueChanged);
                
                /// <summary>
                /// This Entry wires _PhoneCallsAll_CreateQuery, which decides which calls feed
                /// every count and percentage on the screen.
                /// </summary>
                public static readonly Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>.Entry PhoneCallsAll = new Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>.Entry("PhoneCallsAll", _PhoneCallsAll_Stub, _PhoneCallsAll_Validate, _PhoneCallsAll_CreateQuery, _PhoneCallsAll_SelectionChanged, _PhoneCallsAll_OnCollectionChanged, _PhoneCallsAll_OnLoaded);
                
                /// <summary>
                /// Gives the framework a reference to the per-instance backing field, so it can
                /// create and hold the property's data on first use.
                /// </summary>
                private static void _PhoneCalls_Stub(Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback<LightSwitchApplication.PhoneCallsListDetail.DetailsClass, Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>.Data> callback, LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object sf)
                {
                    // Passing the field by ref lets the callback read or assign d._PhoneCalls in
                    // place. The sf argument is passed through unchanged.
                    callback(d, ref d._PhoneCalls, sf);
                }
                
                /// <summary>
                /// This has an empty body, so PhoneCalls adds no validation results to r.
                /// </summary>
                private static void _PhoneCalls_Validate(LightSwitchApplication.PhoneCallsListDetail s, Microsoft.LightSwitch.Framework.Client.ScreenValidationResultsBuilder r)
                {
                }
                
                /// <summary>
                /// Called by the framework to build the query for PhoneCalls. The args array is
                /// ignored.
                /// </summary>
                private static Microsoft.LightSwitch.IDataServiceQueryable _PhoneCalls_CreateQuery(LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object[] args)
                {
                    return d.PhoneCallsQuery();
                }
                
                /// <summary>
                /// This has an empty body, so changing the selected call in PhoneCalls runs no
                /// screen code.
                /// </summary>
                private static void _PhoneCalls_SelectionChanged(LightSwitchApplication.PhoneCallsListDetail s)
                {
                }
                
                /// <summary>
                /// This has an empty body, so adding or removing items in PhoneCalls does not touch
                /// the totals.
                /// </summary>
                private static void _PhoneCalls_OnCollectionChanged(LightSwitchApplication.PhoneCallsListDetail s, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
                {
                }
                
                /// <summary>
                /// This has an empty body, so the succeeded flag for PhoneCalls is ignored.
                /// </summary>
                private static void _PhoneCalls_OnLoaded(LightSwitchApplication.PhoneCallsListDetail s, bool succeeded)
                {
                }
                
                private static void _PercentOfSalesCalls_Stub(Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback<LightSwitchApplication.PhoneCallsListDetail.DetailsClass, Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data> callback, LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object sf)
                {
                    // This passes the sales-percentage slot by ref, following the same pattern as
                    // every other Stub.
                    callback(d, ref d._PercentOfSalesCalls, sf);
                }
                
                /// <summary>
                /// This has an empty body, so any text, including an empty string, passes screen
                /// validation for PercentOfSalesCalls.
                /// </summary>
                private static void _PercentOfSalesCalls_Validate(LightSwitchApplication.PhoneCallsListDetail s, Microsoft.LightSwitch.Framework.Client.ScreenValidationResultsBuilder r)
                {
                }
                
                /// <summary>
                /// This has an empty body, so the write from the initializer triggers nothing
                /// further in this code.
                /// </summary>
                private static void _PercentOfSalesCalls_OnValueChanged(LightSwitchApplication.PhoneCallsListDetail s)
                {
                }
                
                private static void _CountOfSales_Stub(Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback<LightSwitchApplication.PhoneCallsListDetail.DetailsClass, Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data> callback, LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object sf)
                {
                    // This passes the CountOfSales slot by ref.
                    callback(d, ref d._CountOfSales, sf);
                }
                
                /// <summary>
                /// This has an empty body, so CountOfSales is not checked to be numeric.
                /// </summary>
                private static void _CountOfSales_Validate(LightSwitchApplication.PhoneCallsListDetail s, Microsoft.LightSwitch.Framework.Client.ScreenValidationResultsBuilder r)
                {
                }
                
                /// <summary>
                /// This has an empty body, so no code reacts when CountOfSales changes.
                /// </summary>
                private static void _CountOfSales_OnValueChanged(LightSwitchApplication.PhoneCallsListDetail s)
                {
                }
                
                private static void _PercentOfServiceCalls_Stub(Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback<LightSwitchApplication.PhoneCallsListDetail.DetailsClass, Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data> callback, LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object sf)
                {
                    // This passes the PercentOfServiceCalls slot by ref.
                    callback(d, ref d._PercentOfServiceCalls, sf);
                }
                
                /// <summary>
                /// This has an empty body, so PercentOfServiceCalls gets no validation.
                /// </summary>
                private static void _PercentOfServiceCalls_Validate(LightSwitchApplication.PhoneCallsListDetail s, Microsoft.LightSwitch.Framework.Client.ScreenValidationResultsBuilder r)
                {
                }
                
                /// <summary>
                /// This has an empty body, so no code reacts when PercentOfServiceCalls changes.
                /// </summary>
                private static void _PercentOfServiceCalls_OnValueChanged(LightSwitchApplication.PhoneCallsListDetail s)
                {
                }
                
                private static void _CountOfService_Stub(Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback<LightSwitchApplication.PhoneCallsListDetail.DetailsClass, Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data> callback, LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object sf)
                {
                    // This passes the CountOfService slot by ref.
                    callback(d, ref d._CountOfService, sf);
                }
                
                /// <summary>
                /// This has an empty body, so CountOfService gets no validation.
                /// </summary>
                private static void _CountOfService_Validate(LightSwitchApplication.PhoneCallsListDetail s, Microsoft.LightSwitch.Framework.Client.ScreenValidationResultsBuilder r)
                {
                }
                
                /// <summary>
                /// This has an empty body, so no code reacts when CountOfService changes.
                /// </summary>
                private static void _CountOfService_OnValueChanged(LightSwitchApplication.PhoneCallsListDetail s)
                {
                }
                
                private static void _PercentOfOtherCalls_Stub(Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback<LightSwitchApplication.PhoneCallsListDetail.DetailsClass, Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data> callback, LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object sf)
                {
                    // This passes the PercentOfOtherCalls slot by ref.
                    callback(d, ref d._PercentOfOtherCalls, sf);
                }
                
                /// <summary>
                /// This has an empty body, so PercentOfOtherCalls gets no validation.
                /// </summary>
                private static void _PercentOfOtherCalls_Validate(LightSwitchApplication.PhoneCallsListDetail s, Microsoft.LightSwitch.Framework.Client.ScreenValidationResultsBuilder r)
                {
                }
                
                /// <summary>
                /// This has an empty body, so no code reacts when PercentOfOtherCalls changes.
                /// </summary>
                private static void _PercentOfOtherCalls_OnValueChanged(LightSwitchApplication.PhoneCallsListDetail s)
                {
                }
                
                private static void _CountOfOther_Stub(Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback<LightSwitchApplication.PhoneCallsListDetail.DetailsClass, Microsoft.LightSwitch.Details.Framework.Client.ScreenLocalProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, string>.Data> callback, LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object sf)
                {
                    // This passes the CountOfOther slot by ref.
                    callback(d, ref d._CountOfOther, sf);
                }
                
                /// <summary>
                /// This has an empty body, so CountOfOther gets no validation.
                /// </summary>
                private static void _CountOfOther_Validate(LightSwitchApplication.PhoneCallsListDetail s, Microsoft.LightSwitch.Framework.Client.ScreenValidationResultsBuilder r)
                {
                }
                
                /// <summary>
                /// This has an empty body, so no code reacts when CountOfOther changes.
                /// </summary>
                private static void _CountOfOther_OnValueChanged(LightSwitchApplication.PhoneCallsListDetail s)
                {
                }
                
                private static void _PhoneCallsAll_Stub(Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback<LightSwitchApplication.PhoneCallsListDetail.DetailsClass, Microsoft.LightSwitch.Details.Framework.Client.ScreenCollectionProperty<LightSwitchApplication.PhoneCallsListDetail, LightSwitchApplication.PhoneCallsListDetail.DetailsClass, LightSwitchApplication.PhoneCall>.Data> callback, LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object sf)
                {
                    // This passes the slot for the collection the totals read by ref, so the
                    // framework can create or reuse its data for this screen instance.
                    callback(d, ref d._PhoneCallsAll, sf);
                }
                
                /// <summary>
                /// This has an empty body, so PhoneCallsAll adds no validation results.
                /// </summary>
                private static void _PhoneCallsAll_Validate(LightSwitchApplication.PhoneCallsListDetail s, Microsoft.LightSwitch.Framework.Client.ScreenValidationResultsBuilder r)
                {
                }
                
                /// <summary>
                /// Builds the query behind PhoneCallsAll, and so the data behind every count and
                /// percentage. Adding a filter here changes the denominator and all three shares.
                /// </summary>
                private static Microsoft.LightSwitch.IDataServiceQueryable _PhoneCallsAll_CreateQuery(LightSwitchApplication.PhoneCallsListDetail.DetailsClass d, object[] args)
                {
                    return d.PhoneCallsAllQuery();
                }
                
                /// <summary>
                /// This has an empty body, so the selection in PhoneCallsAll has no effect on the
                /// totals.
                /// </summary>
                private static void _PhoneCallsAll_SelectionChanged(LightSwitchApplication.PhoneCallsListDetail s)
                {
                }
                
                /// <summary>
                /// This has an empty body, so calls added to or removed from PhoneCallsAll after
                /// initialization leave the six text values unchanged.
                /// </summary>
                private static void _PhoneCallsAll_OnCollectionChanged(LightSwitchApplication.PhoneCallsListDetail s, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
                {
                }
                
                /// <summary>
                /// Empty, so a later or failed load of PhoneCallsAll does not refresh the totals
                /// computed during initialization.
                /// </summary>
                private static void _PhoneCallsAll_OnLoaded(LightSwitchApplication.PhoneCallsListDetail s, bool succeeded)
                {
                }
            }
            
            /// <summary>
            /// This class has no members, since no command entries exist for this screen.
            /// </summary>
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal sealed class CommandSetProperties
            {
            }
            
            /// <summary>
            /// This class has no members, since no method entries exist for this screen.
            /// </summary>
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal sealed class MethodSetProperties
            {
            }
        }
    }
    #endregion
}
