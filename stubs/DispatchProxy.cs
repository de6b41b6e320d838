// Part of the stand-in ActiveX host: forwards a call on a dispatch interface by member name to
// the stand-in component's public member, as IDispatch does. A member the stand-in lacks fails
// with NotSupportedException.
using System;
using System.Linq;
using System.Reflection;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;

namespace Stubs
{
    /// <summary>
    /// Passes each proxied call to Call, which gets or sets a public property for get_ and set_
    /// names, and otherwise invokes the first public method matching the name and argument count;
    /// target exceptions return unwrapped.
    /// </summary>
    public class DispatchProxy : RealProxy, IRemotingTypeInfo
    {
        private readonly object target;

        public DispatchProxy(object target) : base(typeof(MarshalByRefObject))
        {
            this.target = target;
        }

        public string TypeName { get; set; }

        /// <summary>
        /// Every cast succeeds here, unlike a real COM object, where casting to an interface it
        /// lacks throws InvalidCastException.
        /// </summary>
        public bool CanCastTo(Type fromType, object o)
        {
            return true;
        }

        /// <summary>The component behind a proxy, or the object itself.</summary>
        public static object TargetOf(object o)
        {
            if (o != null && RemotingServices.IsTransparentProxy(o))
            {
                DispatchProxy p = RemotingServices.GetRealProxy(o) as DispatchProxy;
                if (p != null)
                    return p.target;
            }
            return o;
        }

        public override IMessage Invoke(IMessage msg)
        {
            IMethodCallMessage call = (IMethodCallMessage)msg;
            try
            {
                Type returnType = ((MethodInfo)call.MethodBase).ReturnType;
                object ret = Call(target, call.MethodName, call.Args, returnType);
                return new ReturnMessage(ret, null, 0, call.LogicalCallContext, call);
            }
            catch (TargetInvocationException e)
            {
                return new ReturnMessage(e.InnerException, call);
            }
            catch (Exception e)
            {
                return new ReturnMessage(e, call);
            }
        }

        private static object Call(object target, string name, object[] args, Type returnType)
        {
            Type t = target.GetType();
            if ((name.StartsWith("get_") || name.StartsWith("set_")) && t.GetProperty(name.Substring(4)) != null)
            {
                PropertyInfo p = t.GetProperty(name.Substring(4));
                if (name[0] == 'g')
                    return Convert(p.GetValue(target, null), returnType);
                p.SetValue(target, Convert(args[0], p.PropertyType), null);
                return null;
            }
            MethodInfo m = t.GetMethods().FirstOrDefault(x => x.Name == name && x.GetParameters().Length == args.Length);
            if (m == null)
                throw new NotSupportedException(t.Name + " has no member " + name);
            ParameterInfo[] ps = m.GetParameters();
            object[] converted = new object[args.Length];
            for (int i = 0; i < args.Length; i++)
                converted[i] = Convert(args[i], ps[i].ParameterType);
            return Convert(m.Invoke(target, converted), returnType);
        }

        private static object Convert(object value, Type type)
        {
            if (type == typeof(void) || value == null || type.IsInstanceOfType(value))
                return value;
            if (type.IsEnum)
                return Enum.ToObject(type, System.Convert.ChangeType(value, Enum.GetUnderlyingType(type)));
            if (value is Enum)
                value = System.Convert.ChangeType(value, Enum.GetUnderlyingType(value.GetType()));
            return System.Convert.ChangeType(value, type);
        }
    }
}
