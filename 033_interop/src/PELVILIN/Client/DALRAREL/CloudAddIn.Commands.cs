/*
 * Builds the add-in's commands and joins host events to handlers by reflection, since the host
 * objects are reached late-bound. CreateCommands fills m_buttons through CreateCommand, which asks
 * the site for each command and hooks its click and update Actions via EventHooks.Hook.
 * CloudAppEvents and CloudDocEvents use EventHooks.HookAll, which pairs host events with their own
 * methods named after them; registering the app also registers each document already open, and
 * unregistering releases documents first, then the app.
 */
using System;
using System.Collections.Generic;
using System.Reflection;

using interop.ValvaVik;
using PELVILIN.Client.DALRAREL.Properties;

namespace PELVILIN.Client.DALRAREL
{
    /// <summary>
    /// The commands of the add-in, made through the site's AddCommand in the order of the
    /// BUTTON_NUMBER_* indices, each with its OnClick and OnUpdate handler.
    /// </summary>
    public partial class CloudAddIn
    {
        private void CreateCommands()
        {
            // Inserting an entry shifts the position of every command after it, so the
            // BUTTON_NUMBER_* indices must move with it.
            m_buttons = new List<ZCommandHandler>
            {
                CreateCommand("Login", Resources.IDS_ADDIN_BTN_NAME_LOGIN, Resources.IDS_ADDIN_BTN_TIP_LOGIN, LoginButton_OnClick, LoginButton_OnUpdate),
                CreateCommand("Logout", Resources.IDS_ADDIN_BTN_NAME_LOGOUT, Resources.IDS_ADDIN_BTN_TIP_LOGOUT, LogoutButton_OnClick, LogoutButton_OnUpdate),
                CreateCommand("ShowDocs", Resources.IDS_ADDIN_BTN_NAME_SHOW_DOCS, Resources.IDS_ADDIN_BTN_TIP_SHOW_DOCS, ShowDocsButton_OnClick, ShowDocsButton_OnUpdate),
                CreateCommand("Add", Resources.IDS_ADDIN_BTN_NAME_ADD, Resources.IDS_ADDIN_BTN_TIP_ADD, AddButton_OnClick, AddButton_OnUpdate),
                CreateCommand("CheckIn", Resources.IDS_ADDIN_BTN_NAME_CHECK_IN, Resources.IDS_ADDIN_BTN_TIP_CHECK_IN, CheckInButton_OnClick, CheckInButton_OnUpdate),
                CreateCommand("CheckOut", Resources.IDS_ADDIN_BTN_NAME_CHECK_OUT, Resources.IDS_ADDIN_BTN_TIP_CHECK_OUT, CheckOutButton_OnClick, CheckOutButton_OnUpdate),
                CreateCommand("UndoCheckOut", Resources.IDS_ADDIN_BTN_NAME_UNDO_CHECK_OUT, Resources.IDS_ADDIN_BTN_TIP_UNDO_CHECK_OUT, UndoCheckOutButton_OnClick, UndoCheckOutButton_OnUpdate),
                CreateCommand("Insert", Resources.IDS_ADDIN_BTN_NAME_INSERT, Resources.IDS_ADDIN_BTN_TIP_INSERT, InsertButton_OnClick, InsertButton_OnUpdate),
                CreateCommand("Options", Resources.IDS_ADDIN_BTN_NAME_OPTIONS, Resources.IDS_ADDIN_BTN_TIP_OPTIONS, OptionsButton_OnClick, OptionsButton_OnUpdate),
                CreateCommand("WorkingList", Resources.IDS_ADDIN_BTN_NAME_WORK_LIST, Resources.IDS_ADDIN_BTN_TIP_WORK_LIST, WorkingListButton_OnClick, WorkingListButton_OnUpdate),
                CreateCommand("Web", Resources.IDS_ADDIN_BTN_NAME_WEB, Resources.IDS_ADDIN_BTN_TIP_WEB, WebButton_OnClick, WebButton_OnUpdate),
                CreateCommand("Help", Resources.IDS_ADDIN_BTN_NAME_HELP, Resources.IDS_ADDIN_BTN_TIP_HELP, HelpButton_OnClick, HelpButton_OnUpdate),
                CreateCommand("Upload", Resources.IDS_ADDIN_BTN_NAME_UPLOAD_CENTER, Resources.IDS_ADDIN_BTN_TIP_UPLOAD_CENTER, UploadButton_OnClick, UploadButton_OnUpdate),
            };
        }

        /// <summary>Makes one command through the site (late-bound) and hooks its click and update.</summary>
        private ZCommandHandler CreateCommand(string name, string caption, string toolTip, Action onClick, Action onUpdate)
        {
            // AddCommand is looked up by name at run time on the site's actual type, so a missing
            // method or a failure inside it surfaces as an exception from InvokeMember.
            object command = m_izAddinSite.GetType().InvokeMember("AddCommand", BindingFlags.InvokeMethod, null, m_izAddinSite, new object[] { name, caption });
            // The tooltip is set only when the command's type has a ToolTip property; otherwise it
            // is skipped without error.
            command.GetType().GetProperty("ToolTip")?.SetValue(command, toolTip);
            EventHooks.Hook(command, "OnClick", onClick);
            EventHooks.Hook(command, "OnUpdate", onUpdate);
            // The command must itself implement ZCommandHandler, or the cast throws after its
            // handlers are already hooked.
            return (ZCommandHandler)command;
        }
    }

    /// <summary>Joins an event of a host object to a handler, in the event's own delegate type.</summary>
    internal static class EventHooks
    {
        internal static void Hook(object source, string eventName, Delegate handler, bool add = true)
        {
            EventInfo ev = source.GetType().GetEvent(eventName);
            if (ev == null) return;
            // The handler's target and method are rebound into the event's delegate type, which
            // throws if the signatures don't fit. Removal works with this fresh delegate because
            // delegates compare equal by target and method.
            Delegate d = Delegate.CreateDelegate(ev.EventHandlerType, handler.Target, handler.Method);
            if (add) ev.AddEventHandler(source, d); else ev.RemoveEventHandler(source, d);
        }

        /// <summary>Each event of source that sink has a handler "..._EventName" for.</summary>
        internal static void HookAll(object source, object sink, bool add)
        {
            // A method matches only when an underscore comes right before the event name:
            // Doc_BeforeSave matches the event BeforeSave but not Save.
            foreach (EventInfo ev in source.GetType().GetEvents())
                foreach (MethodInfo m in sink.GetType().GetMethods(BindingFlags.Instance | BindingFlags.NonPublic))
                    if (m.Name.EndsWith("_" + ev.Name))
                    {
                        // With throwOnBindFailure false, a name match whose signature doesn't fit
                        // yields null and is skipped instead of throwing.
                        Delegate d = Delegate.CreateDelegate(ev.EventHandlerType, sink, m, false);
                        if (d != null) { if (add) ev.AddEventHandler(source, d); else ev.RemoveEventHandler(source, d); }
                    }
        }
    }

    internal partial class CloudAppEvents
    {
        private IZBaseApp m_app;    // the application whose events are hooked

        internal void RegisterForAppEvents(IZBaseApp app)
        {
            m_app = app;
            EventHooks.HookAll(app, this, true);
            // Documents already open when the add-in loads get their events too.
            foreach (IZDoc doc in Utils.DMSupportUtil.GetAllOpenDocs(app))
                RegisterForDocEvents(doc);
        }

        internal void UnRegisterForAppEvents()
        {
            // Loops over a copy of the keys so UnRegisterForDocEvents can change m_mapDocToEvent
            // while the loop runs.
            foreach (IZDoc doc in new List<IZDoc>(m_mapDocToEvent.Keys))
                UnRegisterForDocEvents(doc);
            // Without a prior registration, or on a second call, m_app is null and the app is left
            // alone.
            if (m_app != null)
                EventHooks.HookAll(m_app, this, false);
            m_app = null;
        }
    }

    internal partial class CloudDocEvents
    {
        internal void RegisterEvents(IZDoc doc) { EventHooks.HookAll(doc, this, true); }

        internal void UnRegisterEvents(IZDoc doc) { EventHooks.HookAll(doc, this, false); }
    }
}
