// Stand-in part of the signature controls: when a control is embedded in a document, its digest
// comes from the component registered for the host (esWord.eSignWord for Word, esExcel.eSignExcel
// for Excel) through that component's own eSign.IDocInfo, which is handed an eSign.IGrabber of
// the control's. The interfaces are the component's own, so the grabber is a transparent proxy.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using Microsoft.VisualBasic;

namespace eSignStandIn
{
    static class DocumentDigest
    {
        static readonly Dictionary<string, string> Components = new Dictionary<string, string>
        {
            ["Word"] = "esWord.eSignWord",
            ["Excel"] = "esExcel.eSignExcel",
        };

        /// <summary>The bytes that the host's component grabs for the document; null when it grabs none.</summary>
        internal static byte[] Take(object document, string host, string orgDocName, Action<string> docId)
        {
            object component = Interaction.CreateObject(Components[host]);
            Type docInfo = component.GetType().GetInterfaces().First(i => i.FullName == "eSign.IDocInfo");
            Type grabberType = docInfo.GetMethod("FeedGrabber").GetParameters()[0].ParameterType.GetElementType();
            var grabber = new Grabber(grabberType, document, orgDocName);
            docId((string)docInfo.GetMethod("DocID").Invoke(component, new[] { grabber.GetTransparentProxy() }));
            docInfo.GetMethod("FeedGrabber").Invoke(component, new[] { grabber.GetTransparentProxy() });
            return grabber.Bytes.Length > 0 ? grabber.Bytes.ToArray() : null;
        }

        class Grabber : RealProxy
        {
            readonly object parent;
            string orgDocName;

            internal Grabber(Type grabberType, object parent, string orgDocName) : base(grabberType)
            {
                this.parent = parent;
                this.orgDocName = orgDocName;
            }

            internal MemoryStream Bytes { get; } = new MemoryStream();

            public override IMessage Invoke(IMessage msg)
            {
                var call = (IMethodCallMessage)msg;
                object result = null;
                switch (call.MethodName)
                {
                    case "GetParent": result = parent; break;
                    case "GrabBytes":
                        var bytes = (byte[])call.Args[0];
                        Bytes.Write(bytes, 0, bytes.Length);
                        break;
                    case "get_OrgDocName": result = orgDocName; break;
                    case "set_OrgDocName": orgDocName = (string)call.Args[0]; break;
                    case "FinishGrab":
                    case "set_Cancelled": break;
                    default: throw new NotSupportedException(call.MethodName);
                }
                return new ReturnMessage(result, call.Args, call.ArgCount, call.LogicalCallContext, call);
            }
        }
    }
}
