/*
 * Static wrappers over two named log4net loggers, "loginfo" for information and "logerror" for
 * errors. Each method checks whether its level is enabled before passing on the message, and the
 * exception when one is given.
 */
using System;
using log4net;

namespace PelroVia.Assist
{
    public class LogHelper
    {
        /// <summary>
        /// Fetched once when the class is first used; where the output goes is decided by the
        /// log4net configuration.
        /// </summary>
        public static readonly ILog loginfo = log4net.LogManager.GetLogger("loginfo");//实例化一个名称"loginfo"的日志  
        public static readonly ILog logerror = log4net.LogManager.GetLogger("logerror");//实例化一个名称"logerror"的日志


        //基础的输出日志的类
        //在别的类中就可以直接调LogHelper.WriteInfoLog(msg)；同理也适用于Error类型的Log           
        public static void WriteInfoLog(string info, Exception se)
        {
            //是否启用INFO日志输出       
            if (LogHelper.loginfo.IsInfoEnabled)
            {
                //输出此条INFO日志内容         
                LogHelper.loginfo.Info(info, se);
            }
        }

        public static void WriteInfoLog(string info)
        {
            //是否启用INFO日志输出       
            if (LogHelper.loginfo.IsInfoEnabled)
            {
                //输出此条INFO日志内容         
                LogHelper.loginfo.Info(info);
            }
        }

        /// <summary>
        /// The overloads with an exception hand it to log4net alongside the message.
        /// </summary>
        public static void WriteErrorLog(string info, Exception se)
        {
            if (LogHelper.logerror.IsErrorEnabled)
            {
                LogHelper.logerror.Error(info, se);
            }
        }

        public static void WriteErrorLog(string info)
        {
            if (LogHelper.logerror.IsErrorEnabled)
            {
                LogHelper.logerror.Error(info);
            }
        }

    }
}
