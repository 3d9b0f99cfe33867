/*
 * Hands out one shared log4net logger named AppLog, created once when the class is first used.
 */
using log4net;
using log4net.Config;

namespace Service.Common
{
    public class Logger
    {
        private static readonly ILog logger = LogManager.GetLogger("AppLog");
        public static ILog getLogger() {
            return logger;
        }
    }
}
